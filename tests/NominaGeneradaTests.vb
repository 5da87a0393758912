Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports Xunit
Imports WelveTor

''' <summary>Generated payroll: loan and savings movements, the accounting entry in BDCnt, and the reports of a generated payroll.</summary>
Public Class NominaGeneradaTests

    <Fact>
    Public Sub GenerarNomina_RegistraPrestamoAhorroYPoliza()
        Dim m As frmNom_MenuPrincipal = SesionConPoliza("0000000001") ' position 10 of the options vector: post the entry in BDCnt
        PreNominaConPrestamoYAhorro("00043001")
        ' The expected folio is taken before generating: the current maximum for entry type PD
        ' plus one. COALESCE makes an empty table give 0, so the first folio is 1; a maximum of 41
        ' expects 42.
        Dim fol As Integer = CInt(Escalar(BDCnt, "SELECT COALESCE(MAX(CntTipPol_Fol03), 0) FROM CntTipPol WHERE CntTipPol_Clave = 'PD'")) + 1
        Try
            ' The callback fills the folio and file name and queues "Yes" before pressing button
            ' 8, so the answer is waiting when the generation asks for confirmation.
            CicloNominaTests.AbrirCargada(Of frmNom_GenerarNomina)(Sub() m.mnuGenNom.PerformClick(),
                                                                   Sub(f)
                                                                       f.txtCve.Text = "00043001"
                                                                       f.txtArch.Text = "San00043001"
                                                                       Respuestas.Enqueue("Yes")
                                                                       Pulsar(f.tbaPrincipal, 8)
                                                                   End Sub)
        Finally
            ' NomPrm_VecNom is reset in Finally so the options vector that posts to BDCnt doesn't
            ' carry into other tests, even if generation throws.
            Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_VecNom = '' WHERE NomPrm_Cve = '0001'")
        End Try
        ' Loan 4300043001 of 3000: a credit movement of the 300 deducted leaves 2700; savings 4400043001: header and deposit of 200.
        Dim cdx As DataRow = Consulta(BDNom, "SELECT * FROM NomCdx WHERE NomCdx_FolNom = '00043001'").Rows.Cast(Of DataRow).Single()
        ' The loan movement must carry credit key 4300043001, folio 43, number 00043001 (the
        ' payroll folio), employee 43001 and nature 1.
        Assert.Equal({"4300043001", "43", "00043001", "43001", "1"}, {"NomCdx_Cve", "NomCdx_Fol", "NomCdx_Num", "NomCdx_Emp", "NomCdx_Nat"}.Select(Function(c) cdx(c).ToString.Trim))
        ' The balance is aImp + aDeb - aHab, so the 300 deducted must take the 3000 loan down to
        ' 2700.
        Dim sdo As DataRow = Consulta(BDNom, "SELECT aImp, aDeb, aHab FROM vwCdxSum WHERE aCve = '4300043001'").Rows(0)
        Assert.Equal(2700D, CDec(sdo("aImp")) + CDec(sdo("aDeb")) - CDec(sdo("aHab")))
        Assert.Equal(200D, CDec(Escalar(BDNom, "SELECT NomCxp_Imp FROM NomCxp WHERE NomCxp_Cve = '4400043001' AND NomCxp_Emp = '43001'")))
        ' Position 144 is the NomCon_Cid that SesionConPoliza builds as "1" & "44" for the savings
        ' concept.
        Assert.Equal(200D, CDec(Escalar(BDNom, "SELECT NomCd2_Hab FROM NomCd2 WHERE NomCd2_FolNom = '00043001' AND NomCd2_Cve = '4400043001' AND NomCd2_Pos = '144'")))
        ' The entry PD + month 03 + the folio sp_Folio03Cnt gives, named in NomPno: salary and subsidy debited, deductions and the net to the bank credited.
        Dim pol As String = "PD03" & fol.ToString("000000")
        Assert.Equal(pol, Escalar(BDNom, "SELECT NomPno_Pol FROM NomPno WHERE NomPno_Fol = '00043001'").ToString.Trim)
        Assert.Equal("NOM", Escalar(BDCnt, "SELECT CntPol_Ori FROM CntPol WHERE CntPol_Clave = @p0", pol).ToString.Trim)
        ' Each entry line is formatted as "account debit credit" with two decimals, in CntCdx_Con
        ' order, so the expected list below fixes both amounts and sequence.
        Dim lineas As List(Of String) = Consulta(BDCnt, "SELECT CntCdx_Cta, CntCdx_Deb, CntCdx_Hab FROM CntCdx WHERE CntCdx_Clave = @p0 ORDER BY CntCdx_Con", pol).Rows.Cast(Of DataRow).
                                        Select(Function(r) r(0).ToString.Trim & " " & CDec(r(1)).ToString("0.00") & " " & CDec(r(2)).ToString("0.00")).ToList()
        ' Salary 6000 and subsidy 50 are debits, total 6050. ISPT 512.35, loan 300, savings 200
        ' and the bank net 5037.65 are credits, also 6050. The accounts come from NomTac (class
        ' 43, department 43), NomPrm_CtaSub and bank 13's NomBan_CtaCnt.
        Assert.Equal({"5101 6000.00 0.00", "1150 50.00 0.00", "2101 0.00 512.35", "1143 0.00 300.00", "2144 0.00 200.00", "1102 0.00 5037.65"}, lineas)
        ' Debits and credits must balance: 6050 = 6050.
        Assert.Equal(CDec(Escalar(BDCnt, "SELECT SUM(CntCdx_Deb) FROM CntCdx WHERE CntCdx_Clave = @p0", pol)), CDec(Escalar(BDCnt, "SELECT SUM(CntCdx_Hab) FROM CntCdx WHERE CntCdx_Clave = @p0", pol)))
        ' The run must leave an audit row of type "P" whose text starts with the generation of
        ' this folio.
        Assert.Equal("P", CStr(Escalar(BDNom, "SELECT NomSeguridad_Tip FROM NomSeguridad WHERE NomSeguridad_Act LIKE 'Proceso Automático: Generar Nómina 00043001%'")))
    End Sub

    ''' <summary>Each report of a generated payroll (status 1), from its menu item to the viewer, with the net 6000 + 50 - 1012.35 = 5037.65.</summary>
    <Theory>
    <InlineData(0, "cyrPreNominaHe")>
    <InlineData(1, "cyrDesgBillEmp")>
    <InlineData(2, "cyrDesgBillEmp")>
    <InlineData(3, "cyrPreNominab")>
    <InlineData(4, "cyrPreNominab")>
    <InlineData(5, "cyrDistContable")>
    Public Sub ReportesNomina_LleganAlVisorConLaNominaGenerada(menu As Integer, rpt As String)
        ' An empty options vector here means no entry is posted to BDCnt. These reports only need
        ' the payroll rows.
        Dim m As frmNom_MenuPrincipal = SesionConPoliza("")
        PreNominaConPrestamoYAhorro("00043002")
        ' Setting status 1 and a date on both NomPno and NomNom makes the pre-payroll read as a
        ' generated payroll without running the generation.
        Ejecutar(BDNom, "UPDATE NomPno SET NomPno_Sta = '1', NomPno_Fec = '20260315' WHERE NomPno_Fol = '00043002'")
        Ejecutar(BDNom, "UPDATE NomNom SET NomNom_Sta = '1', NomNom_Fec = '20260315' WHERE NomNom_FolNom = '00043002'")
        ' The index into this array is the menu argument of the InlineData rows. The type chosen
        ' below must follow the same ranges: 0–2 open frmNom_ConsultarNomCdx, 3–4
        ' frmNom_ConsultarNominas, and 5 frmNom_ConsultarAcumulados.
        Dim item As MenuItem = {m.mnuRepNom, m.mnuRepNomRes, m.mnuDesgBill, m.mnuRepNomNominas, m.mnuRepNominas, m.mnuRepDistContab}(menu)
        Dim rs As New List(Of ReportDocument)
        Dim tipo As Type = If(menu < 3, GetType(frmNom_ConsultarNomCdx), If(menu < 5, GetType(frmNom_ConsultarNominas), GetType(frmNom_ConsultarAcumulados)))
        ' The press that produces the reports runs inside Reportes, so every viewer it opens is
        ' captured and closed.
        Assert.NotNull(AbrirTipo(tipo, Sub() item.PerformClick(),
                                 Sub(f) rs = Reportes(Sub()
                                                          If TypeOf f Is frmNom_ConsultarNomCdx Then
                                                              DirectCast(f, frmNom_ConsultarNomCdx).txtCve.Text = "00043002"
                                                              Pulsar(DirectCast(f, frmNom_ConsultarNomCdx).tbaPrincipal, 6)
                                                          ElseIf TypeOf f Is frmNom_ConsultarNominas Then
                                                              Pulsar(DirectCast(f, frmNom_ConsultarNominas).tbaPrincipal, 4)
                                                          Else
                                                              ' Both ends of the range are set to the day written
                                                              ' into NomPno_Fec and NomNom_Fec above, so the
                                                              ' period holds just this payroll.
                                                              DirectCast(f, frmNom_ConsultarAcumulados).dtpFechaIni.Value = #3/15/2026#
                                                              DirectCast(f, frmNom_ConsultarAcumulados).dtpFechaFin.Value = #3/15/2026#
                                                              Pulsar(DirectCast(f, frmNom_ConsultarAcumulados).tbaPrincipal, 6)
                                                          End If
                                                      End Sub)))
        Assert.NotEmpty(rs)
        ' Every captured report must have the name given for this case.
        Assert.All(rs, Sub(r) Assert.Equal(rpt, r.ReportName()))
        ' Only the first report's rows are checked.
        Dim filas As List(Of DataRow) = rs(0).DataSourceTable.Rows.Cast(Of DataRow).ToList()
        Select Case menu
            Case 0, 5 ' payroll detail (and distribution by department 43, then its totals): each concept of 43001 once
                ' Each row pairs an income concept with a deduction concept. The salary 6000
                ' shares a row with ISPT 512.35, and the loan and savings deductions fill rows
                ' with an empty income.
                Assert.Equal({"01 6000.00 01 512.35", " 0.00 43 300.00", " 0.00 44 200.00"},
                             filas.Select(Function(r) String.Join(" ", r("aIngCve").ToString.Trim, CDec(r("aIngExt")).ToString("0.00"), r("aEgrCve").ToString.Trim, CDec(r("aEgrExt")).ToString("0.00"))))
                ' Menus 0 and 5 must each hand two reports to the viewer.
                Assert.Equal(2, rs.Count)
            Case 1, 2 ' summary and bill breakdown of the net: 10 x 500, 20, 10, 5, 2, 0.50, 0.10, 0.05
                Dim r As DataRow = filas.Single(Function(x) x("aCve").ToString.Trim = "43001")
                Assert.Equal(5037.65D, CDec(r("aImp")))
                ' 5037.65 = 10 x 500 + 20 + 10 + 5 + 2 + 0.50 + 0.10 + 0.05. Every other
                ' denomination column must be 0.
                Assert.Equal({0, 10, 0, 0, 0, 1, 1, 1, 1, 0, 1, 0, 1, 1, 0}, {"a1000", "a500", "a200", "a100", "a50", "a20", "a10", "a5", "a2", "a1", "ap50", "ap20", "ap10", "ap5", "ap1"}.Select(Function(c) CInt(r(c))).ToArray())
            Case Else ' generated payrolls with their net
                ' Menus 3 and 4 list payrolls by folio, and this folio's net must be 5037.65.
                Assert.Equal(5037.65D, CDec(filas.Single(Function(x) x("aFol").ToString.Trim = "00043002")("aImp")))
        End Select
    End Sub

    ''' <summary>A folio without payroll: the empty detail reaches the viewer with no rows.</summary>
    <Fact>
    Public Sub ReporteNomina_FolioSinNomina_LlegaAlVisorSinFilas()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim rs As List(Of ReportDocument) = Nothing
        Abrir(Of frmNom_ConsultarNomCdx)(Sub() m.mnuRepNom.PerformClick(),
                                         Sub(f)
                                             ' Folio 00049999 is assumed to have no payroll rows,
                                             ' so every captured report must have an empty data
                                             ' table.
                                             f.txtCve.Text = "00049999"
                                             rs = Reportes(Sub() Pulsar(f.tbaPrincipal, 6))
                                         End Sub)
        Assert.NotEmpty(rs)
        Assert.All(rs, Sub(r) Assert.Equal(0, r.DataSourceTable.Rows.Count))
    End Sub

    ''' <summary>Runs accion and returns every report handed to the viewer meanwhile, closing each viewer.</summary>
    Friend Shared Function Reportes(accion As Action) As List(Of ReportDocument)
        Dim rs As New List(Of ReportDocument)
        ' This is a Windows Forms timer, so Tick runs on this thread's message loop. Viewers are
        ' only caught while accion pumps messages, as a modal viewer does, and closing the viewer
        ' lets accion continue.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' ToList takes a snapshot before closing, since Close changes
                                 ' Application.OpenForms during the loop. Hidden viewers are
                                 ' skipped.
                                 For Each f As frmNom_ImpReportes In Application.OpenForms.OfType(Of frmNom_ImpReportes)().Where(Function(x) x.Visible).ToList()
                                     rs.Add(f.Reporte)
                                     f.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            accion()
        Finally
            ' The timer is stopped in Finally, so no tick collects or closes forms after the
            ' method returns, even when accion throws.
            tmr.Stop()
        End Try
        Return rs
    End Function

    ''' <summary>Session with the options vector given, on employee 43001 (department 43 of cost centre 43) with loan 43 and savings 44,
    ''' the accounts of class 43 / department 43 (NomTac), the bank's and the subsidy's, and entry type PD in BDCnt.</summary>
    Private Shared Function SesionConPoliza(vecNom As String) As frmNom_MenuPrincipal
        Preparar()
        CicloNominaTests.Datos()
        ' The fixture rows are inserted only when employee 43001 is missing, so repeated runs
        ' against the same databases don't duplicate keys.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomEmp WHERE NomEmp_Cve = '43001'")) = 0 Then
            Insertar(BDNom, "NomCec", "NomCec_Clave", "43", "NomCec_Nombre", "CENTRO 43")
            Insertar(BDNom, "NomDep", "NomDep_Cve", "43", "NomDep_Des", "DEPTO 43", "NomDep_Cec", "43")
            Insertar(BDNom, "NomCla", "NomCla_Cve", "43", "NomCla_Des", "CLASE 43")
            Insertar(BDNom, "NomPue", "NomPue_Cve", "43", "NomPue_Des", "PUESTO 43", "NomPue_Sue", 400D, "NomPue_Hrs", 8D)
            ' This creates concept 43 (type "1", loan) and concept 44 (type "2", savings), with
            ' NomCon_Cid "143" and "144" and a 100-character vector of "1".
            For Each c As String() In {New String() {"43", "PRESTAMO 43", "1"}, New String() {"44", "AHORRO 43", "2"}}
                Insertar(BDNom, "NomCon", "NomCon_Cve", "1", "NomCon_Pos", c(0), "NomCon_Cid", "1" & c(0), "NomCon_Des", c(1), "NomCon_Uni", "2",
                         "NomCon_Fac", 1D, "NomCon_Vec", New String("1"c, 100), "NomCon_Tip", c(2), "NomCon_Fol", c(0), "NomCon_SatTipPerDed", "004")
            Next
            Insertar(BDNom, "NomEmp", "NomEmp_Cve", "43001", "NomEmp_Nom", "CARLA", "NomEmp_ApePat", "GENERADA", "NomEmp_ApeMat", "UNO", "NomEmp_Rfc", "GEUC800101AB1",
                     "NomEmp_Curp", "GEUC800101MGTXXX01", "NomEmp_Imss", "43345678901", "NomEmp_Pue", "43", "NomEmp_Dep", "43", "NomEmp_Gpo", "131",
                     "NomEmp_ClaCon", "43", "NomEmp_CmbUniBas", "0", "NomEmp_Can", 15D, "NomEmp_CmbBasSue", "1", "NomEmp_SuePer", 400D, "NomEmp_SueInt", 418.08D,
                     "NomEmp_FecIng", #1/1/2020#, "NomEmp_StaBaj", "0", "NomEmp_CtaBan", "4312345678", "NomEmp_Clabe", "002180043123456789", "NomEmp_VecEmp", "0000000000")
            ' The loan of 3000 is keyed 4300043001, the same key the pre-payroll rows carry in
            ' NomNom_Fol.
            Insertar(BDNom, "NomCxc", "NomCxc_Cve", "4300043001", "NomCxc_Fol", "43", "NomCxc_Num", "00043001", "NomCxc_Emp", "43001", "NomCxc_Imp", 3000D,
                     "NomCxc_Tca", 1D, "NomCxc_Tip", "1", "NomCxc_Pos", "43", "NomCxc_Des", "PRESTAMO 43", "NomCxc_StaFij", "0")
            ' Each tuple maps (type, position) to an account for class 43 and department 43.
            ' Income 01 goes to 5101, deduction 01 to 2101, deduction 43 to 1143 and deduction 44
            ' to 2144.
            For Each c As String() In {New String() {"0", "01", "5101"}, New String() {"1", "01", "2101"}, New String() {"1", "43", "1143"}, New String() {"1", "44", "2144"}}
                Insertar(BDNom, "NomTac", "NomTac_Cla", "43", "NomTac_Dep", "43", "NomTac_Tip", c(0), "NomTac_Pos", c(1), "NomTac_Cnt", c(2))
            Next
            For Each c As String() In {New String() {"5101", "SUELDOS"}, New String() {"2101", "ISPT POR PAGAR"}, New String() {"1143", "PRESTAMOS AL PERSONAL"},
                                       New String() {"2144", "AHORRO DEL PERSONAL"}, New String() {"1102", "BANCOS"}, New String() {"1150", "SUBSIDIO AL EMPLEO"}}
                ' The catalogue in BDCnt gets the four mapped accounts plus the bank's 1102 and
                ' the subsidy's 1150, which the entry lines use.
                Insertar(BDCnt, "CntCat", "CntCat_Clave", c(0), "CntCat_Nom", c(1))
            Next
            Insertar(BDCnt, "CntTipPol", "CntTipPol_Clave", "PD", "CntTipPol_Des", "POLIZA DE DIARIO")
        End If
        ' These updates run every time, outside the guard, because the options vector differs per
        ' test and the bank and subsidy accounts must be set whatever earlier tests left.
        Ejecutar(BDNom, "UPDATE NomBan SET NomBan_CtaCnt = '1102' WHERE NomBan_Num = '13'")
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_VecNom = @p0, NomPrm_TipPol = 'PD', NomPrm_CtaSub = '1150', NomPrm_NomCtaSub = 'SUBSIDIO AL EMPLEO' WHERE NomPrm_Cve = '0001'", vecNom)
        Return CicloNominaTests.Inicio()
    End Function

    ''' <summary>Pre-payroll of 43001: salary 15 x 400 less ISPT 512.35 (50 subsidy), loan 300 (credit 4300043001) and savings 200 (4400043001).</summary>
    Private Shared Sub PreNominaConPrestamoYAhorro(fol As String)
        CicloNominaTests.FolioPreNomina(fol, "0")
        ' Old rows of the folio are deleted first, so reruns don't add a second copy of each
        ' concept.
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = @p0", fol)
        ' Each row holds type, position, quantity, unit amount, description, credit key and
        ' subsidy. Only the ISPT row carries the 50 of subsidy.
        For Each r As Object() In {New Object() {"0", "01", 15D, 400D, "SUELDO", "", 0D}, New Object() {"1", "01", 0D, 512.35D, "ISPT", "", 50D},
                                   New Object() {"1", "43", 0D, 300D, "PRESTAMO 43", "4300043001", 0D}, New Object() {"1", "44", 0D, 200D, "AHORRO 43", "4400043001", 0D}}
            ' NomNom_Ext is quantity x unit when a quantity is given, otherwise the unit amount.
            ' Salary gives 15 x 400 = 6000, and the ISPT, loan and savings rows give 512.35, 300
            ' and 200.
            Insertar(BDNom, "NomNom", "NomNom_Fec1", #3/1/2026#, "NomNom_Fec2", #3/15/2026#, "NomNom_Emp", "43001", "NomNom_Pag", "1", "NomNom_Cla", "43",
                     "NomNom_Dep", "43", "NomNom_Pue", "43", "NomNom_Tip", r(0), "NomNom_Pos", r(1), "NomNom_Can", r(2), "NomNom_Uni", "DIAS",
                     "NomNom_Unit", r(3), "NomNom_Sta", "0", "NomNom_Ncon", r(4), "NomNom_FolNom", fol, "NomNom_Ext", If(r(2) = 0D, r(3), r(2) * r(3)),
                     "NomNom_Fol", r(5), "NomNom_Sub", r(6), "NomNom_Exe", 0D, "NomNom_Mes", "03", "NomNom_SalInt", 418.08D)
        Next
    End Sub

End Class
