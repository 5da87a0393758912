' Report classes whose layouts are named by callers (Cached* wrappers and frmNom_ImpReportes) but whose
' class files are not in the repository; each names its embedded layout like its siblings (cyrPorcImss.vb).
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Derives from ReportClass and adds only three resource properties. Opening the layout, binding
''' data, printing and exporting all come from the Crystal Reports base class, so the classes in
''' this file differ from one another only in these strings.
''' </summary>
Public Class cyrBancos
    Inherits ReportClass
    ''' <summary>
    ''' File name of the embedded layout, the class name plus ".rpt", e.g. "cyrBancos.rpt".
    ''' </summary>
    Public Overrides Property ResourceName As String = "cyrBancos.rpt"
    ''' <summary>
    ''' Auto-implemented overrides with initializers: each new instance starts with these values,
    ''' and since the properties are writable a caller could still assign others afterwards.
    ''' </summary>
    Public Overrides Property NewGenerator As Boolean = True
    ''' <summary>
    ''' Manifest resource name used to locate the layout inside the assembly: "WelveTor." followed
    ''' by ResourceName, giving "WelveTor.cyrBancos.rpt". If the .rpt is embedded under any other
    ''' name, a lookup by this string finds nothing.
    ''' </summary>
    Public Overrides Property FullResourceName As String = "WelveTor.cyrBancos.rpt"
End Class

''' <summary>
''' A separate layout from cyrBancos. The shared prefix links nothing in code, since each class
''' names only its own file.
''' </summary>
Public Class cyrBancosSat
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrBancosSat.rpt"
    ''' <summary>
    ''' NewGenerator is True in every class of this file; no class here sets it otherwise.
    ''' </summary>
    Public Overrides Property NewGenerator As Boolean = True
    ''' <summary>
    ''' Every class here keeps FullResourceName equal to "WelveTor." &amp; ResourceName, so renaming
    ''' a layout file means changing both strings of its class together.
    ''' </summary>
    Public Overrides Property FullResourceName As String = "WelveTor.cyrBancosSat.rpt"
End Class

''' <summary>
''' The classes are independent, and their order in this file has no effect, because each one is
''' found only by its own resource name.
''' </summary>
Public Class cyrCartas
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrCartas.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrCartas.rpt"
End Class

''' <summary>
''' The class name, the ResourceName stem and the FullResourceName stem are the same word in every
''' class here, e.g. cyrContratos, "cyrContratos.rpt" and "WelveTor.cyrContratos.rpt", so a search
''' on the class name finds its layout file.
''' </summary>
Public Class cyrContratos
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrContratos.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrContratos.rpt"
End Class

''' <summary>
''' Ends in Sat like cyrBancosSat and cyrPercepcionesSat. The suffix is only part of each resource
''' name, and the three classes share no code.
''' </summary>
Public Class cyrDeduccionesSat
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrDeduccionesSat.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrDeduccionesSat.rpt"
End Class

''' <summary>
''' Distinct from cyrDeptosPer further down. Each reads its own file, "WelveTor.cyrDeptos.rpt" here.
''' </summary>
Public Class cyrDeptos
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrDeptos.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrDeptos.rpt"
End Class

''' <summary>
''' The digit belongs to the resource name: this class reads "WelveTor.cyrNomProt2.rpt", not a file
''' named cyrNomProt.
''' </summary>
Public Class cyrNomProt2
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrNomProt2.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrNomProt2.rpt"
End Class

Public Class cyrPatrones
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPatrones.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPatrones.rpt"
End Class

Public Class cyrPercepcionesSat
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPercepcionesSat.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPercepcionesSat.rpt"
End Class

''' <summary>
''' Both strings carry the final lower-case b, so the embedded file must be named cyrPreNominab.rpt
''' for a lookup by this name to find it.
''' </summary>
Public Class cyrPreNominab
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPreNominab.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPreNominab.rpt"
End Class

''' <summary>
''' Reads "WelveTor.cyrDeptosPer.rpt" and shares no state with cyrDeptos.
''' </summary>
Public Class cyrDeptosPer
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrDeptosPer.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrDeptosPer.rpt"
End Class

''' <summary>
''' Each class declares only Inherits and its three properties, so construction runs nothing beyond
''' the ReportClass default constructor and the three initializers.
''' </summary>
Public Class cyrPuestos
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPuestos.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPuestos.rpt"
End Class

Public Class cyrCiudades
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrCiudades.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrCiudades.rpt"
End Class

''' <summary>
''' cyrEmpleados and the three classes after it name four separate layouts. Choosing
''' cyrEmpleadosFoto, for instance, loads "WelveTor.cyrEmpleadosFoto.rpt" and never
''' cyrEmpleados.rpt.
''' </summary>
Public Class cyrEmpleados
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrEmpleados.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrEmpleados.rpt"
End Class

Public Class cyrEmpleadosCom
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrEmpleadosCom.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrEmpleadosCom.rpt"
End Class

Public Class cyrEmpleadosFoto
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrEmpleadosFoto.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrEmpleadosFoto.rpt"
End Class

Public Class cyrEmpleadosCla
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrEmpleadosCla.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrEmpleadosCla.rpt"
End Class

''' <summary>
''' Close to cyrCalcIspt and cyrIsptFavor in name only; each class points at its own layout.
''' </summary>
Public Class cyrTablaIspt
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrTablaIspt.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrTablaIspt.rpt"
End Class

Public Class cyrTabVacAgu
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrTabVacAgu.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrTabVacAgu.rpt"
End Class

Public Class cyrConceptos
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrConceptos.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrConceptos.rpt"
End Class

''' <summary>
''' The short names here, such as cyrTabAplCon and cyrTabVacAgu, are used exactly as written, and
''' nothing splits or expands them.
''' </summary>
Public Class cyrTabAplCon
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrTabAplCon.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrTabAplCon.rpt"
End Class

Public Class cyrTablaSubEmp
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrTablaSubEmp.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrTablaSubEmp.rpt"
End Class

''' <summary>
''' cyrPrestamosRes and cyrPrestRes below are two classes with two resources despite the close
''' names. Picking the wrong class selects the other file.
''' </summary>
Public Class cyrPrestamosDet
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPrestamosDet.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPrestamosDet.rpt"
End Class

Public Class cyrPrestamosRes
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPrestamosRes.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPrestamosRes.rpt"
End Class

''' <summary>
''' Reads "WelveTor.cyrPrestRes.rpt", a different resource from cyrPrestamosRes above.
''' </summary>
Public Class cyrPrestRes
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPrestRes.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPrestRes.rpt"
End Class

''' <summary>
''' cyrAhorrosDet and cyrAhorrosRes differ only in the last three letters of both resource strings.
''' </summary>
Public Class cyrAhorrosDet
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrAhorrosDet.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrAhorrosDet.rpt"
End Class

Public Class cyrAhorrosRes
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrAhorrosRes.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrAhorrosRes.rpt"
End Class

''' <summary>
''' Not related in code to cyrNomProt2. The two names share letters but point to separate files.
''' </summary>
Public Class cyrFolNomProt
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrFolNomProt.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrFolNomProt.rpt"
End Class

Public Class cyrPreNominaHe
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPreNominaHe.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPreNominaHe.rpt"
End Class

''' <summary>
''' cyrAcumuladoEmp and cyrAcumuladoCon follow the same pattern: one class per layout, each fixed by
''' its own pair of strings.
''' </summary>
Public Class cyrAcumuladoEmp
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrAcumuladoEmp.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrAcumuladoEmp.rpt"
End Class

Public Class cyrAcumuladoCon
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrAcumuladoCon.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrAcumuladoCon.rpt"
End Class

Public Class cyrConstanciaPer
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrConstanciaPer.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrConstanciaPer.rpt"
End Class

Public Class cyrDistContable
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrDistContable.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrDistContable.rpt"
End Class

Public Class cyrIngDed
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrIngDed.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrIngDed.rpt"
End Class

Public Class cyrSalIntegrado
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrSalIntegrado.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrSalIntegrado.rpt"
End Class

''' <summary>
''' As in every class here, no data source is set. Whatever fills this layout is supplied through
''' the base class by the code that creates the instance.
''' </summary>
Public Class cyrRecNomCfdi
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrRecNomCfdi.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrRecNomCfdi.rpt"
End Class

Public Class cyrFirmas
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrFirmas.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrFirmas.rpt"
End Class

''' <summary>
''' cyrEtiquetas and cyrEtiquetasTarjeta further down are separate. The longer name is its own class
''' and file, not a variant chosen by a flag.
''' </summary>
Public Class cyrEtiquetas
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrEtiquetas.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrEtiquetas.rpt"
End Class

Public Class cyrDesgBillEmp
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrDesgBillEmp.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrDesgBillEmp.rpt"
End Class

Public Class cyrAbm
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrAbm.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrAbm.rpt"
End Class

''' <summary>
''' cyrPtu and cyrPtuRes below name two layouts: "WelveTor.cyrPtu.rpt" here and
''' "WelveTor.cyrPtuRes.rpt" there.
''' </summary>
Public Class cyrPtu
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPtu.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPtu.rpt"
End Class

Public Class cyrPtuRes
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrPtuRes.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrPtuRes.rpt"
End Class

Public Class cyrAntiguedad
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrAntiguedad.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrAntiguedad.rpt"
End Class

Public Class cyrVacaciones
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrVacaciones.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrVacaciones.rpt"
End Class

Public Class cyrAguinaldos
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrAguinaldos.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrAguinaldos.rpt"
End Class

''' <summary>
''' Apart from the three properties nothing is overridden, so anything particular to this layout,
''' such as its parameters, lives in the .rpt itself.
''' </summary>
Public Class cyrCalcIspt
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrCalcIspt.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrCalcIspt.rpt"
End Class

''' <summary>
''' Reads "WelveTor.cyrEtiquetasTarjeta.rpt". See cyrEtiquetas for the separate, shorter-named
''' layout.
''' </summary>
Public Class cyrEtiquetasTarjeta
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrEtiquetasTarjeta.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrEtiquetasTarjeta.rpt"
End Class

Public Class cyrIncapacidades
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrIncapacidades.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrIncapacidades.rpt"
End Class

''' <summary>
''' The getters only return the stored strings and nothing here checks that the resource exists, so
''' a misspelled name surfaces only when the base class tries to read it.
''' </summary>
Public Class cyrSueldoNeto
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrSueldoNeto.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrSueldoNeto.rpt"
End Class

Public Class cyrModSalario
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrModSalario.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrModSalario.rpt"
End Class

Public Class cyrInscripcion
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrInscripcion.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrInscripcion.rpt"
End Class

Public Class cyrBajas
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrBajas.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrBajas.rpt"
End Class

''' <summary>
''' A new report takes this same shape: a class named after the .rpt, ResourceName set to the file
''' name, FullResourceName set to "WelveTor." plus that name, and NewGenerator True.
''' </summary>
Public Class cyrSua
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrSua.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrSua.rpt"
End Class

''' <summary>
''' Reads "WelveTor.cyrIsptFavor.rpt". It has the same shape as cyrTablaIspt and cyrCalcIspt above
''' and no connection to them.
''' </summary>
Public Class cyrIsptFavor
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrIsptFavor.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrIsptFavor.rpt"
End Class

''' <summary>
''' cyrClasificaciones, cyrGrupos and cyrCenCosto are each independent; none inherits from another
''' report class here, only from ReportClass.
''' </summary>
Public Class cyrClasificaciones
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrClasificaciones.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrClasificaciones.rpt"
End Class

Public Class cyrGrupos
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrGrupos.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrGrupos.rpt"
End Class

Public Class cyrCenCosto
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrCenCosto.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    Public Overrides Property FullResourceName As String = "WelveTor.cyrCenCosto.rpt"
End Class

Public Class cyrRepPer
    Inherits ReportClass
    Public Overrides Property ResourceName As String = "cyrRepPer.rpt"
    Public Overrides Property NewGenerator As Boolean = True
    ''' <summary>
    ''' The last class in the file is built on the same pair rule: "WelveTor." &amp;
    ''' "cyrRepPer.rpt".
    ''' </summary>
    Public Overrides Property FullResourceName As String = "WelveTor.cyrRepPer.rpt"
End Class
