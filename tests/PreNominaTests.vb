Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports Xunit
Imports WelveTor

''' <summary>The prototype pre-payroll (folios, capture, report) and the pre-payroll reports.</summary>
Public Class PreNominaTests

    <Fact>
    Public Sub FoliosPrototipo_AltaGraba_NomPrc()
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        ' The key is deleted first so the insertion below starts from an empty NomPrc row on every
        ' run.
        Ejecutar(BDNom, "DELETE FROM NomPrc WHERE NomPrc_Cve = '411'")
        Abrir(Of frmNom_AltaFolNomProt)(Sub() m.mnuAltaCveProt.PerformClick(),
                                        Sub(f)
                                            f.txtCve.Text = "411"
                                            f.cmbTab.SelectedIndex = 1
                                            f.txtDes.Text = "PROTOTIPO 41"
                                            ' The description's KeyDown handler runs before the
                                            ' save button (button 2), as typing in the field
                                            ' would.
                                            TablasConceptosTests.Tecla(f, "txtDes_KeyDown", f)
                                            Pulsar(f.tbaPrincipal, 2)
                                        End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomPrc WHERE NomPrc_Cve = '411'").Rows(0)
        ' The combo position 1 is expected to be stored as NomPrc_Tab "1".
        Assert.Equal("1", r("NomPrc_Tab").ToString.Trim)
        Assert.Equal("PROTOTIPO 41", r("NomPrc_Des").ToString.Trim)
    End Sub

    <Fact>
    Public Sub CapturaPrototipo_GrabaNomPro_YGeneraLaPreNomina()
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        ImssAnualesTests.Empleado("41001")
        ' Prototipo leaves an empty header for key 412, so the single NomPro row checked below is
        ' the one captured here.
        Prototipo("412")
        Abrir(Of frmNom_AltaNomProt2)(Sub() m.mnuAltaNomProt.PerformClick(),
                                      Sub(f)
                                          f.txtCve.Text = "412"
                                          f.txtEmp.Text = "41001"
                                          f.txtCon0.Text = "01"
                                          f.txtCan0.Text = "15"
                                          ' The KeyDown handlers of txtCan0 and then txtCon3 run
                                          ' in that order before saving, as keying through the
                                          ' capture does.
                                          TablasConceptosTests.Tecla(f, "txtCan0_KeyDown", f)
                                          TablasConceptosTests.Tecla(f, "txtCon3_KeyDown", f)
                                          Pulsar(f.tbaPrincipal, 2)
                                      End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomPro WHERE NomPro_Cve = '412'").Rows.Cast(Of DataRow).Single()
        Assert.Equal("41001|01|15.00", r("NomPro_Emp").ToString.Trim & "|" & r("NomPro_Con0").ToString.Trim & "|" & CDec(r("NomPro_Can0")).ToString("0.00"))
        ' Class, department, position and group must all be stored as 150, though the test types
        ' none of them.
        Assert.Equal("150|150|150|150", String.Join("|", {"Cla", "Dep", "Pue", "Gpo"}.Select(Function(c) r("NomPro_" & c).ToString.Trim)))
        ' The pre-payroll is generated from the prototype in the calculation window (its prototype look-up, Insertar).
        CicloNominaTests.FolioPreNomina("00041002", "0")
        ' Rows of the folio are deleted so the totals below come only from the prototype.
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = '00041002'")
        Abrir(Of frmNom_CalcularNomina)(Sub() m.mnuAltCalcNomina.PerformClick(),
                                        Sub(f)
                                            f.txtCve.Text = "00041002"
                                            ' Reading Handle makes the grid's window handle exist
                                            ' before the menu command runs.
                                            Dim h As IntPtr = f.grdNomPro.Handle
                                            ' This registers in advance what to do when the
                                            ' prototype look-up opens: pick row 412 in grdGpo and
                                            ' press button 4.
                                            CicloNominaTests.AlAbrir(Of frmNom_ConsultarFolNomProt)(Sub(g)
                                                                                                        CicloNominaTests.Elegir(g.grdGpo, "aCve", "412")
                                                                                                        Pulsar(g.tbaPrincipal, 4)
                                                                                                    End Sub)
                                            ' Two answers are queued, "Yes" then "OK", in the
                                            ' order the command asks for them.
                                            Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                                            f.mnuConNomPro.PerformClick()
                                        End Sub)
        ' The 15 captured units must yield 7500 in income concept 01 (type "0") and 783.85 in
        ' deduction concept 01 (type "1").
        Assert.Equal(7500D, CicloNominaTests.Importe("00041002", "41001", "0", "01"))
        Assert.Equal(783.85D, CicloNominaTests.Importe("00041002", "41001", "1", "01"))
    End Sub

    <Fact>
    Public Sub ReportePrototipo_DetalleConLosEmpleados()
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        Prototipo("413")
        ' One row for employee 13002 with quantity 10 in concept slot 0 gives the detail report
        ' exactly one row.
        Insertar(BDNom, "NomPro", "NomPro_Cve", "413", "NomPro_Emp", "13002", "NomPro_Cla", "131", "NomPro_Dep", "131", "NomPro_Pue", "131", "NomPro_Gpo", "131",
                 "NomPro_Con0", "01", "NomPro_Can0", 10D)
        Dim rpts As List(Of ReportDocument) = Nothing
        Abrir(Of frmNom_ConsultarFolNomProt)(Sub() m.mnuRepNomProt.PerformClick(),
                                             Sub(f)
                                                 ' chkRep is checked before pressing button 6, and
                                                 ' the run must produce the single report
                                                 ' "cyrNomProt2".
                                                 f.chkRep.Checked = True
                                                 CicloNominaTests.Elegir(f.grdGpo, "aCve", "413")
                                                 rpts = NominaGeneradaTests.Reportes(Sub() Pulsar(f.tbaPrincipal, 6))
                                             End Sub)
        Assert.Equal("cyrNomProt2", rpts.Single().ReportName())
        Dim r As DataRow = rpts(0).DataSourceTable.Rows.Cast(Of DataRow).Single()
        Assert.Equal("13002", r("aEmp").ToString.Trim)
        Assert.Equal("BETO CICLO DOS", r("aNemp").ToString.Trim)
        Assert.Equal(10D, CDec(r("aCan0")))
    End Sub

    <Theory>
    <InlineData("PreNom", "cyrPreNomina|cyrPreNominaRes", "aCve", "13001", "aEgrExt", "981.02")>
    <InlineData("Resumen", "cyrDesgBillEmp", "aCve", "13001", "aImp", "6518.98")>
    <InlineData("Nominas", "cyrPreNominab", "aFol", "00041001", "aImp", "9443.49")>
    Public Sub ReportesPreNomina_LlegaAlVisor(menu As String, nombres As String, col As String, clave As String, colImp As String, importe As String)
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        PreNominaConCentroDeCosto()
        Dim rpts As List(Of ReportDocument) = Nothing
        If menu = "Nominas" Then
            ' The payrolls report is pressed with button 4 without typing a folio, unlike the two
            ' other menus.
            Abrir(Of frmNom_ConsultarNominas)(Sub() m.mnuRepPreNomNominas.PerformClick(), Sub(f) rpts = NominaGeneradaTests.Reportes(Sub() Pulsar(f.tbaPrincipal, 4)))
        Else
            Dim item As MenuItem = If(menu = "PreNom", m.mnuRepPreNom, m.mnuRepPreNomResumen)
            Abrir(Of frmNom_ConsultarNomCdx)(Sub() item.PerformClick(),
                                             Sub(f)
                                                 f.txtCve.Text = "00041001"
                                                 rpts = NominaGeneradaTests.Reportes(Sub() Pulsar(f.tbaPrincipal, 6))
                                             End Sub)
        End If
        Assert.Equal(nombres, String.Join("|", rpts.Select(Function(r) r.ReportName())))
        ' CDec(importe) turns the InlineData text, for example "981.02", into the decimal the sum
        ' is compared with.
        Assert.Equal(CDec(importe), ImssAnualesTests.Filas(rpts(0), col, clave).Sum(Function(x) CDec(x(colImp))))
        If menu = "PreNom" Then
            ' The summary after the detail: ISPT of both employees, and their count.
            Assert.Equal(859.34D, ImssAnualesTests.Filas(rpts(1), "aEgrNom", "ISPT").Sum(Function(x) CDec(x("aEgrExt"))))
            ' The Empleados parameter of the summary must be 2.
            Assert.Equal(2, CInt(rpts(1).DataDefinition.ParameterFields("Empleados").CurrentValue))
        End If
    End Sub

    ''' <summary>CicloNominaTests' calculated pre-payroll as folio 00041001, in department 41 with its cost centre (vwNom joins NomCec).</summary>
    Private Shared Sub PreNominaConCentroDeCosto()
        CicloNominaTests.PreNominaCalculada("00041001")
        ' The cost centre and department 41 are inserted only once per database.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCec WHERE NomCec_Clave = '41'")) = 0 Then
            Insertar(BDNom, "NomCec", "NomCec_Clave", "41", "NomCec_Nombre", "CENTRO 41")
            Insertar(BDNom, "NomDep", "NomDep_Cve", "41", "NomDep_Des", "DEPTO 41", "NomDep_Cec", "41")
        End If
        ' This update runs on every call, so the folio's rows point at department 41 even when the
        ' centre already existed.
        Ejecutar(BDNom, "UPDATE NomNom SET NomNom_Dep = '41' WHERE NomNom_FolNom = '00041001'")
    End Sub

    ''' <summary>A prototype payroll header (quincenal) with no rows.</summary>
    Private Shared Sub Prototipo(cve As String)
        ' Both the header and its rows are deleted, so the key starts with no rows whatever an
        ' earlier run left.
        Ejecutar(BDNom, "DELETE FROM NomPrc WHERE NomPrc_Cve = @p0", cve)
        Ejecutar(BDNom, "DELETE FROM NomPro WHERE NomPro_Cve = @p0", cve)
        ' NomPrc_Tab "2" is the value used here for the quincenal prototype.
        Insertar(BDNom, "NomPrc", "NomPrc_Cve", cve, "NomPrc_Tab", "2", "NomPrc_Des", "PROTOTIPO " & cve)
    End Sub

End Class
