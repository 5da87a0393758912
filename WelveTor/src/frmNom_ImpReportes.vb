Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Report dispatcher. modRep picks the report class, modDataView gives its rows and Module1 values its
''' parameters. modImp "1" prints directly. A payroll receipt (33) is also saved as a PDF in mPathPdf
''' (strArchivoPdf) and, with mPdf "1" or during an e-mail run, only saved. Otherwise the report is shown.
''' </summary>
Public Class frmNom_ImpReportes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the report built by the last ShowDialog call. It is Nothing before the first call, and
    ''' also when that call's report code had no match.
    ''' </summary>
    Private rptReporte As ReportDocument
    ''' <summary>
    ''' Cleared at the start of every ShowDialog call, so after a run that exported nothing it reads
    ''' "" and never the path from an earlier run.
    ''' </summary>
    Public strArchivoPdf As String = ""

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
    End Sub

    Public ReadOnly Property Reporte() As ReportDocument
        Get
            Return rptReporte
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides Form.ShowDialog only by name, so a call through a variable typed as Form skips
    ''' all of this setup and opens an empty viewer. It returns Cancel for an unknown report code,
    ''' OK after a PDF-only save or a direct print, Abort after any exception, and otherwise
    ''' whatever the modal viewer returns.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        Try
            Cursor.Current = Cursors.WaitCursor
            strArchivoPdf = ""
            rptReporte = Crear_Reporte()
            If rptReporte Is Nothing Then
                MsgBox("No existe el reporte " & modRep.ToString, MsgBoxStyle.Exclamation, "Reportes")
                Return DialogResult.Cancel
            End If
            ' For code 15 the caller's modDataView is replaced with every row of NomIms, loaded
            ' through its own adapter on modstrcnnBDNom.
            If modRep = 15 Then 'El formato de porcentajes de IMSS lee la fila de NomIms
                Dim dasIms As New DataSet
                Dim dapIms As New SqlClient.SqlDataAdapter("SELECT * FROM NomIms", modstrcnnBDNom)
                dapIms.Fill(dasIms, "tblIms")
                modDataView = dasIms.Tables("tblIms").DefaultView
            End If
            rptReporte.SetDataSource(modDataView)
            Asignar_Parametros()
            ' Appending "" turns a Nothing path into "", so a null mPathPdf counts as unset and no
            ' PDF is written.
            If modRep = 33 AndAlso (mPathPdf & "") <> "" Then
                ' mPathPdf is joined directly to the name, so it must end with a path separator.
                ' Slashes and colons become dashes. Example: mCveEmp "7", mFec "1/2" and mEmp "X"
                ' give "7 1-2 X.pdf".
                strArchivoPdf = mPathPdf & (mCveEmp & " " & mFec & " " & mEmp).Trim.Replace("/", "-").Replace(":", "-") & ".pdf"
                rptReporte.ExportToDisk(ExportFormatType.PortableDocFormat, strArchivoPdf)
                ' OrElse checks Envio_Correo only when mPdf is not "1". If neither holds, the
                ' receipt is saved and then also printed or shown below.
                If mPdf = "1" OrElse Envio_Correo() Then Return DialogResult.OK
            End If
            If modImp = "1" Then
                ' One copy, not collated; start and end page 0 print the whole report.
                rptReporte.PrintToPrinter(1, False, 0, 0)
                Return DialogResult.OK
            End If
            Me.Text = "Reporte: " & rptReporte.ReportName()
            crvReporte.ReportSource = rptReporte
            ' The cursor is restored before the modal call because ShowDialog blocks. The Finally
            ' block would otherwise reset it only after the viewer closes.
            Cursor.Current = Cursors.Default
            Return MyBase.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Reportes")
            Return DialogResult.Abort
        Finally
            ' Runs on every Return as well, including the early Cancel and the PDF-only OK.
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Builds a new report instance for modRep. Codes 18, 62 and 71, and anything outside 1 to 76,
    ''' fall through to Nothing, which ShowDialog reports as a missing report.
    ''' </summary>
    Private Function Crear_Reporte() As ReportDocument
        Select Case modRep
            Case 1 : Return New cyrDeptos
            Case 2 : Return New cyrPuestos
            Case 3 : Return New cyrClasificaciones
            Case 4 : Return New cyrEmpleados
            Case 5 : Return New cyrCiudades
            Case 6 : Return New cyrEmpleadosCom
            Case 7 : Return New cyrEmpleadosFoto
            Case 8 : Return New cyrGrupos
            Case 9 : Return New cyrCenCosto
            Case 10 : Return New cyrTablaIspt
            Case 11 : Return New cyrTabVacAgu
            Case 12 : Return New cyrConceptos
            Case 13 : Return New cyrBancos
            Case 14 : Return New cyrTabAplCon
            Case 15 : Return New cyrPorcImss
            Case 16 : Return New cyrPatrones
            Case 17 : Return New cyrRepPer
            Case 19 : Return New cyrEmpleadosCla
            Case 20 : Return New cyrTablaSubEmp
            Case 21 : Return New cyrPreNominab
            Case 22 : Return New cyrPrestamosDet
            Case 23 : Return New cyrFolNomProt
            ' mTipRep 1 selects cyrPreNominaRes. Any other value selects cyrPreNomina.
            Case 24 : If mTipRep = 1 Then Return New cyrPreNominaRes Else Return New cyrPreNomina
            Case 25 : Return New cyrPreNominaHe
            Case 26 : Return New cyrAhorrosDet
            Case 27 : Return New cyrPrestamosRes
            Case 28 : Return New cyrAhorrosRes
            Case 29 : Return New cyrNomProt2
            ' mTipRep 1 gives cyrBancosSat and 3 gives cyrDeduccionesSat. Every other value, 2
            ' included, gives cyrPercepcionesSat.
            Case 30 : If mTipRep = 1 Then Return New cyrBancosSat Else If mTipRep = 3 Then Return New cyrDeduccionesSat Else Return New cyrPercepcionesSat
            Case 31 : Return New cyrAcumuladoEmp
            Case 32 : Return New cyrIngDed
            ' The two file names are tried in order and the first one found wins. If neither
            ' exists, the built-in cyrRecNomCfdi is used.
            Case 33 : Return Cargar_Externo(New cyrRecNomCfdi, "cyrRecNomCfdi" & modRecNom, "ReciboNom" & modRecNom)
            Case 34 : Return New cyrFirmas
            Case 35 : Return New cyrDesgBillEmp
            Case 36 : Return New cyrDesgBill
            Case 37 : Return New cyrAcumuladoCon
            Case 38 : Return New cyrAbm
            Case 39 : Return Cargar_Externo(New cyrEtiquetas, "Etiquetas" & modEtiNom)
            Case 40 : Return New cyrPtu
            Case 41 : Return New cyrPtuRes
            Case 42 : Return New cyrCartas
            Case 43 : Return New cyrContratos
            Case 44 : Return New Contrato000
            Case 45 : Return New cyrContratos2
            Case 46 : Return New cyrDeptosPer
            Case 47 : Return New cyrAntiguedad
            Case 48 : Return New cyrOnomasticos
            Case 49 : Return New cyrCalcIspt
            Case 50 : Return New cyrVacaciones
            Case 51 : Return New cyrAguinaldos
            Case 52 : Return New cyrCalcVac
            Case 53 : Return Cargar_Externo(New ReciboLiq000, "ReciboLiq" & modRecLiq)
            Case 54 : Return New cyrConstanciaPer
            Case 55 : Return New cyrSalIntegrado
            Case 56 : Return New cyrDistContable
            ' mRep 1 gives SolicitudDeVacaciones000. Any other value gives Credencial000.
            Case 57 : If mRep = 1 Then Return New SolicitudDeVacaciones000 Else Return New Credencial000
            ' mTarTie 0 gives TarjetaTiempo000. Any nonzero value gives TarjetaTiempoD000.
            Case 58 : If mTarTie = 0 Then Return New TarjetaTiempo000 Else Return New TarjetaTiempoD000
            Case 59 : Return New cyrEtiquetasTarjeta
            Case 60 : Return New Tarjeton000
            Case 61 : Return New cyrConceptosDem
            Case 63 : Return New cyrIncapacidades
            Case 64 : Return New cyrPrestRes
            Case 65 : Return New cyrSueldoNeto
            Case 66 : Return New cyrModSalario
            Case 67 : Return New cyrInscripcion
            Case 68 : Return New cyrBajas
            ' mTipRep 1 gives cyrPolizaRes. Otherwise cyrPoliza is used.
            Case 69 : If mTipRep = 1 Then Return New cyrPolizaRes Else Return New cyrPoliza
            Case 70 : Return New cyrSua
            Case 72 : Return New cyrCatalogoSat
            Case 73 : Return New cyrAcuConDet
            Case 74 : Return New cyrAcuConRes
            Case 75 : Return New cyrCatalogoSat2
            Case 76 : Return New cyrIsptFavor
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' A user layout (frmNom_ManParametros names it) in Program Files\...\Nomina\Reps replaces the built-in one.
    ''' </summary>
    Private Function Cargar_Externo(ByVal rpt As ReportDocument, ByVal ParamArray strNombres() As String) As ReportDocument
        ' A 64-bit process reports AMD64 here and reads ProgramFiles(x86). Any other value reads
        ' ProgramFiles.
        Dim strPF As String = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        For Each strNom As String In strNombres
            ' modPathDirSie sits between the Program Files folder and "\Nomina\Reps\", so a
            ' non-empty value needs a leading backslash.
            Dim strArchivo As String = strPF & modPathDirSie & "\Nomina\Reps\" & strNom & ".rpt"
            If File.Exists(strArchivo) Then
                ' Load replaces the layout of the instance passed in. When no file exists, that
                ' instance is returned with its embedded layout.
                rpt.Load(strArchivo)
                Exit For
            End If
        Next
        Return rpt
    End Function

    ''' <summary>
    ''' When the report lists no parameter fields, NombreEmpresa, Msg and Filtros are set by name.
    ''' Otherwise each declared parameter gets Valor_Parametro of its own name. An error here
    ''' surfaces as Abort from ShowDialog.
    ''' </summary>
    Private Sub Asignar_Parametros()
        Dim lstPar As New List(Of ParameterFieldDefinition)(rptReporte.DataDefinition.ParameterFields)
        If lstPar.Count = 0 Then
            rptReporte.SetParameterValue("NombreEmpresa", modNombreEmpresa)
            rptReporte.SetParameterValue("Msg", Valor_Parametro("Msg"))
            rptReporte.SetParameterValue("Filtros", modFiltros)
        End If
        For Each par As ParameterFieldDefinition In lstPar
            par.CurrentValue = Valor_Parametro(par.Name)
        Next
    End Sub

    Private Function Valor_Parametro(ByVal strNom As String) As Object
        ' Like "L##" matches L plus exactly two digits. "L07" gives Val("07") = 7 and returns
        ' m(7), while "L7" or "L123" falls to the Select.
        If strNom Like "L##" Then Return m(Val(strNom.Substring(1)))
        ' Some names return different values for certain reports. Msg uses mMsg for report 25 with
        ' mTipRep 4. Mensaje and Folio switch for report 69, and Tabla switches for 61. A name not
        ' listed returns "".
        Select Case strNom
            Case "NombreEmpresa" : Return modNombreEmpresa
            Case "Filtros" : Return modFiltros
            Case "Msg" : Return If(modRep = 25 AndAlso mTipRep = 4, mMsg, modMsg)
            Case "Mensaje" : Return If(modRep = 69, mMensaje, modMsg)
            Case "Titulo" : Return mTitulo
            Case "Tabla" : Return If(modRep = 61, modMsg, mTabla)
            Case "Folio" : Return If(modRep = 69, mFolNom, modFolio)
            Case "Fecha" : Return mFec
            Case "FechaImpresion" : Return modFecImp
            Case "MesOpeNom" : Return modMesOpe
            Case "Mes" : Return modNomMes
            Case "Domicilio" : Return modDom
            Case "Colonia" : Return modCol
            Case "Ciudad" : Return modCiu
            Case "Cp" : Return modCp
            Case "Imss" : Return modImss
            Case "Infonavit" : Return modInf
            Case "Rfc" : Return modRfc
            Case "Telefono" : Return modTel
            Case "Ano" : Return modAno
            Case "Desc" : Return modDes
            Case "ImpTexto" : Return modImptxt
            Case "Neto" : Return modDecNeto
            Case "Empleados" : Return mEmps
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' True while a visible form whose type name is frmNom_ManEnviando is open. ShowDialog then
    ''' only saves the receipt as a PDF. The check compares the bare type name, without namespace.
    ''' </summary>
    Private Function Envio_Correo() As Boolean
        For Each frm As Form In Application.OpenForms
            If frm.GetType().Name = "frmNom_ManEnviando" AndAlso frm.Visible Then Return True
        Next
        Return False
    End Function

End Class
