Imports System.IO
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports Xunit
Imports WelveTor

Public Class ImssAnualesTests

    ''' <summary>
    ''' Makes sure each of five catalogue tables in bd, or in BDNom when bd is omitted, has a row
    ''' with key '150'. A row is inserted only where it is missing, so repeated calls from many
    ''' tests add nothing twice. The position's salary is then reset to 500 on every call, whatever
    ''' an earlier test left there.
    ''' </summary>
    Friend Shared Sub Catalogos(Optional bd As String = Nothing)
        bd = If(bd, BDNom)
        For Each t As String In {"NomCiu", "NomPue", "NomDep", "NomGpo", "NomCla"}
            If Escalar(bd, "SELECT COUNT(*) FROM " & t & " WHERE " & t & "_Cve = '150'") = 0 Then
                ' NomCiu keeps its description in NomCiu_Ciu; the other four tables use their _Des
                ' column.
                Insertar(bd, t, t & "_Cve", "150", If(t = "NomCiu", "NomCiu_Ciu", t & "_Des"), "CATALOGO 150")
            End If
        Next
        Ejecutar(bd, "UPDATE NomPue SET NomPue_Sue = 500 WHERE NomPue_Cve = '150'")
    End Sub

    ''' <summary>
    ''' Rebuilds employee cve from scratch: the old row is deleted and a new one is inserted
    ''' pointing at the '150' catalogue rows, so each test starts from the same record. The
    ''' integrated wage is sueldo times 1.0452, so 500 gives 522.60 and 600 gives 627.12, the values
    ''' the tests put in their NomAbm movements. cve needs at least three characters for the
    ''' Substring calls. For "15060" the RFC is PUEI800101060, which the annual declaration test
    ''' looks for.
    ''' </summary>
    Friend Shared Sub Empleado(cve As String, Optional fecIng As Date = Nothing, Optional sueldo As Decimal = 500D)
        Catalogos()
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = @p0", cve)
        ' The IMSS number is "9", then the key, then "12345", e.g. 91501012345 for 15010; that is
        ' the text the tests search for in the IMSS files. A Date argument left out equals
        ' Nothing, so the ingress date falls back to 15 January 2020.
        Insertar(BDNom, "NomEmp", "NomEmp_Cve", cve, "NomEmp_Nom", "EMPLEADO " & cve, "NomEmp_ApePat", "PRUEBA", "NomEmp_ApeMat", "IMSS",
                 "NomEmp_Imss", "9" & cve & "12345", "NomEmp_Rfc", "PUEI800101" & cve.Substring(2), "NomEmp_Curp", "PUEI800101HDFRRR" & cve.Substring(3),
                 "NomEmp_FecIng", If(fecIng = Nothing, New Date(2020, 1, 15), fecIng), "NomEmp_FecNac", New Date(1980, 3, 1),
                 "NomEmp_StaBaj", "0", "NomEmp_SuePer", sueldo, "NomEmp_SueInt", sueldo * 1.0452D, "NomEmp_Pue", "150", "NomEmp_Dep", "150", "NomEmp_Gpo", "150", "NomEmp_Ciu", "150", "NomEmp_CiuNac", "150", "NomEmp_ClaCon", "150", "NomEmp_CmbTra", "0", "NomEmp_CmbPla", "0", "NomEmp_CmbTip", "0", "NomEmp_CmbTur", "0", "NomEmp_CmbEmp", "0",
                 "NomEmp_CmbClaIms", "0", "NomEmp_CmbSex", "0", "NomEmp_CmbEdoCiv", "0", "NomEmp_CmbUniBas", "0", "NomEmp_CmbBasSue", "0", "NomEmp_TipSan", "0")
    End Sub

    ''' <summary>Runs accion (a toolbar click) and returns the report the viewer was handed, closing the viewer.</summary>
    Friend Shared Function Reporte(accion As Action) As ReportDocument
        ' When the action hands the viewer several reports, the last one is taken. When it hands
        ' none, Nothing comes back and Filas or Contiene fail on it.
        Return NominaGeneradaTests.Reportes(accion).LastOrDefault()
    End Function

    ''' <summary>Clicks the grid row whose column holds the value, as the user does.</summary>
    Friend Shared Sub Elegir(grd As DataGrid, col As String, valor As String)
        ' The grid must be bound to a DataView; any other DataSource makes the cast throw.
        Dim dv As DataView = DirectCast(grd.DataSource, DataView)
        For i As Integer = 0 To dv.Count - 1
            ' Cell text is trimmed before comparing and the first matching row wins; Return skips
            ' the failure below.
            If Convert.ToString(dv(i)(col)).Trim = valor Then grd.CurrentRowIndex = i : Return
        Next
        Assert.Fail("sin fila " & valor)
    End Sub

    ''' <summary>
    ''' Depth-first search of the form's control tree with an explicit stack, returning the first
    ''' ToolBar met, or Nothing when there is none. Children pushed last are visited first, so on a
    ''' form with several toolbars the control order decides which one comes back.
    ''' </summary>
    Friend Shared Function Barra(f As Form) As ToolBar
        Dim pila As New Stack(Of Control)({f})
        Do While pila.Count > 0
            Dim c As Control = pila.Pop()
            If TypeOf c Is ToolBar Then Return DirectCast(c, ToolBar)
            For Each h As Control In c.Controls
                pila.Push(h)
            Next
        Loop
        Return Nothing
    End Function

    ''' <summary>The session plus what the start sets beside the login: operating month (NomPrm_Per), system concepts, IMSS/SAT folders.</summary>
    Friend Shared Function SesionConArranque() As frmNom_MenuPrincipal
        Preparar()
        ' The period is written between Preparar and Sesion, so it is already in NomPrm when the
        ' session opens.
        Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Per = '03' WHERE NomPrm_Cve = '0001'")
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' ConceptosDefinidos_PorSistema is not public, so it is found and invoked by reflection,
        ' on the UI thread through EnUi. If it were renamed, GetMethod would return Nothing and
        ' the call would throw.
        EnUi(Sub() GetType(frmNom_MenuPrincipal).GetMethod("ConceptosDefinidos_PorSistema", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, Nothing))
        ' The trailing separator matters because callers append file names directly, as in
        ' mPathImss & "Aseg.txt".
        mPathImss = Path.Combine(Trabajo, "Imss") & Path.DirectorySeparatorChar
        mPathSat = Path.Combine(Trabajo, "Sat") & Path.DirectorySeparatorChar
        ' CreateDirectory does nothing when the folder already exists, so every test can run this
        ' again.
        Directory.CreateDirectory(mPathImss) : Directory.CreateDirectory(mPathSat)
        Return m
    End Function

    ''' <summary>
    ''' Returns the rows of the report's data table whose column, trimmed, equals valor exactly. The
    ''' list is empty when none does, and a missing report fails the test first.
    ''' </summary>
    Friend Shared Function Filas(r As ReportDocument, col As String, valor As String) As List(Of DataRow)
        Assert.NotNull(r)
        Return r.DataSourceTable.Rows.Cast(Of DataRow).Where(Function(x) Convert.ToString(x(col)).Trim = valor).ToList()
    End Function

    Friend Shared Function Contiene(r As ReportDocument, valor As String) As Integer
        Assert.NotNull(r)
        ' Counts rows, not cells: a row with valor in two columns counts once, and a cell matches
        ' only when its whole trimmed text equals valor.
        Return r.DataSourceTable.Rows.Cast(Of DataRow).Count(Function(x) x.ItemArray.Any(Function(v) Convert.ToString(v).Trim = valor))
    End Function

    ''' <summary>Opens the window from the menu item, clicks the print button and returns the report handed to the viewer.</summary>
    Friend Shared Function Imprimir(Of T As Form)(item As MenuItem, boton As Integer, Optional antes As Action(Of T) = Nothing) As ReportDocument
        Dim r As ReportDocument = Nothing
        ' Abrir receives the opening click and a callback that runs on the opened form. antes goes
        ' first, e.g. to pick a grid row. Then button number boton of the first toolbar Barra
        ' finds is pressed, and the report it hands over is kept in r. If the callback never runs,
        ' r stays Nothing.
        Assert.NotNull(Abrir(Of T)(Sub() item.PerformClick(), Sub(f)
                                                                  If antes IsNot Nothing Then antes(f)
                                                                  r = Reporte(Sub() Pulsar(Barra(f), boton))
                                                              End Sub))
        Return r
    End Function

    ''' <summary>
    ''' Each InlineData row pairs a movement status with its own employee key, expected report name
    ''' and output file in the IMSS folder.
    ''' </summary>
    <Theory>
    <InlineData(0, "15010", "cyrInscripcion", "Reingres.txt")>
    <InlineData(1, "15011", "cyrBajas", "Bajas02.dat")>
    <InlineData(2, "15012", "cyrModSalario", "Salarios.txt")>
    Public Sub AvisosImss_ReporteYArchivoDelMovimiento(sta As Integer, cve As String, rpt As String, archivo As String)
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado(cve)
        Insertar(BDNom, "NomAbm", "NomAbm_Emp", cve, "NomAbm_Sta", sta.ToString, "NomAbm_Pue", "150", "NomAbm_FecMov", Date.Today, "NomAbm_SueDia", 500D, "NomAbm_SueInt", 522.6D)
        ' A given name of 30 characters, the column's width, is cut to its 27 columns: the movement keeps its line.
        Dim largo As String = (CInt(cve) + 5).ToString
        Empleado(largo)
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_Nom = 'MARIA DE LOS ANGELES GUADALUPE' WHERE NomEmp_Cve = @p0", largo)
        Insertar(BDNom, "NomAbm", "NomAbm_Emp", largo, "NomAbm_Sta", sta.ToString, "NomAbm_Pue", "150", "NomAbm_FecMov", Date.Today, "NomAbm_SueDia", 500D, "NomAbm_SueInt", 522.6D)
        ' sta indexes this array: 0 picks mniImsInscTra, 1 mnuImsBaj and 2 mnuImsModSal.
        Dim item As MenuItem = {m.mniImsInscTra, m.mnuImsBaj, m.mnuImsModSal}(sta)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarModSal)(item, 6)
        Assert.Equal(rpt, r.ReportName())
        Assert.Single(Filas(r, "aEmp", cve))
        ' NomAbm collects movements of all three statuses across these cases, so requiring sta on
        ' every row shows the report keeps only the chosen status.
        Assert.True(r.DataSourceTable.Rows.Cast(Of DataRow).All(Function(x) CStr(x("aSta")) = sta.ToString))
        Dim lineas As String() = File.ReadAllLines(mPathImss & archivo)
        ' Exactly one line of the file carries this employee's IMSS number as built by Empleado.
        Assert.Single(lineas.Where(Function(l) l.Contains("9" & cve & "12345")))
        ' Both lines must have the same length: the long name does not widen its line.
        Assert.Equal(lineas.Single(Function(l) l.Contains("9" & cve & "12345")).Length, lineas.Single(Function(l) l.Contains("9" & largo & "12345")).Length)
    End Sub

    <Fact>
    Public Sub ArchivoSua_UnaLineaDeAseguradoPorAlta()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15013")
        ' An entry movement, status 0, for 15013 with the integrated wage 522.6 that Empleado
        ' computes for 500.
        Insertar(BDNom, "NomAbm", "NomAbm_Emp", "15013", "NomAbm_Sta", "0", "NomAbm_Pue", "150", "NomAbm_FecMov", Date.Today, "NomAbm_SueDia", 500D, "NomAbm_SueInt", 522.6D)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarModSal)(m.mnuCrearSua, 6)
        Assert.Equal("cyrSua", r.ReportName())
        Assert.Single(Filas(r, "aEmp", "15013"))
        Dim aseg As String() = File.ReadAllLines(mPathImss & "Aseg.txt").Where(Function(l) l.Contains("915013")).ToArray()
        Assert.Single(aseg)
        ' Surnames and name are joined by $ in the insured line.
        Assert.Contains("PRUEBA$IMSS$EMPLEADO 15013", aseg(0))
        ' Splitting on the number gives one piece more than its occurrences, so Length minus 1
        ' equal to 1 means 915013 appears once in the line.
        Assert.Equal(1, aseg(0).Split({"915013"}, StringSplitOptions.None).Length - 1)
        Dim movt As String = File.ReadAllLines(mPathImss & "Movt.txt").Single(Function(l) l.Contains("915013"))
        ' The movement line must hold "08" immediately followed by today's date written as
        ' ddMMyyyy.
        Assert.Contains("08" & Date.Today.ToString("ddMMyyyy"), movt)
    End Sub

    <Fact>
    Public Sub ComunicacionSua_LeeLasIncapacidadesDelEmpleadoSinError()
        SesionConArranque()
        Empleado("15014")
        mStaOpc = 3
        ' n marks how many messages existed before the form opened, so Skip(n) checks only those
        ' raised while it loads; none may mention NomAbm_FecMov.
        Dim n As Integer = Mensajes.Count
        ' The form is built and shown directly, not through a menu item.
        Assert.NotNull(Abrir(Of frmNom_ConsultarSua)(Sub() Call New frmNom_ConsultarSua().Show()))
        Assert.DoesNotContain(Mensajes.Skip(n), Function(x) x.Contains("NomAbm_FecMov"))
    End Sub

    <Fact>
    Public Sub Patrones_AltaYReporte()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        ' Patron 151 is deleted first so the form creates it anew.
        Ejecutar(BDNom, "DELETE FROM NomPat WHERE NomPat_Cve = '151'")
        Abrir(Of frmNom_AltaPatron)(Sub() m.mnuAltPatrones.PerformClick(),
                                    Sub(f)
                                        f.txtCve.Text = "151"
                                        f.txtDesc.Text = "SUCURSAL 151"
                                        f.txtImss.Text = "Y1234567890"
                                        ' Button 8 of the form's toolbar saves; the text typed in
                                        ' txtDesc must land in NomPat_Suc.
                                        Pulsar(f.tbaPrincipal, 8)
                                    End Sub)
        Assert.Equal("SUCURSAL 151", CStr(Escalar(BDNom, "SELECT NomPat_Suc FROM NomPat WHERE NomPat_Cve = '151'")).Trim)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarPatrones)(m.mnuRepPatrones, 6)
        Assert.Equal("cyrPatrones", r.ReportName())
        ' Exactly one report row carries the description.
        Assert.Equal(1, Contiene(r, "SUCURSAL 151"))
    End Sub

    <Fact>
    Public Sub Incapacidades_AltaYReporte()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15020")
        ' INC15020 is removed first so exactly one row is found after saving.
        Ejecutar(BDNom, "DELETE FROM NomInc WHERE NomInc_Cve = 'INC15020'")
        mDiasInc = 90
        Abrir(Of frmNom_AltaIncapacidades)(Sub() m.mnuAltIncap.PerformClick(),
                                           Sub(f)
                                               f.txtCve.Text = "INC15020"
                                               f.txtEmp.Text = "15020"
                                               f.dtpFecIni.Value = New Date(2026, 3, 10)
                                               f.txtDias.Text = "3"
                                               Pulsar(f.tbaPrincipal, 8)
                                           End Sub)
        Dim t As DataTable = Consulta(BDNom, "SELECT * FROM NomInc WHERE NomInc_Cve = 'INC15020'")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("15020", CStr(t.Rows(0)("NomInc_Emp")).Trim)
        Assert.Equal(3, CInt(t.Rows(0)("NomInc_Dia")))
        ' A start of 10 March 2026 with 3 days must end on 12 March: the end date is the start
        ' plus the days minus one (10, 11, 12).
        Assert.Equal(New Date(2026, 3, 12), CDate(t.Rows(0)("NomInc_Fef")).Date)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarIncapacidades)(m.mnuRepIncap, 6)
        Assert.Equal("cyrIncapacidades", r.ReportName())
        Assert.Equal(1, Contiene(r, "INC15020"))
    End Sub

    ''' <summary>An incapacity whose employee is no longer in the catalogue, listed after one whose employee is: its name stays empty, not the previous one's.</summary>
    <Fact>
    Public Sub Incapacidades_SinEmpleadoNoTomaElNombreAnterior()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15021")
        ' Employee 15022 is removed while its incapacity is inserted straight into NomInc, so
        ' INC15022 points at no employee, while INC15021 belongs to an existing one.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '15022'")
        Ejecutar(BDNom, "DELETE FROM NomInc WHERE NomInc_Cve IN ('INC15021', 'INC15022')")
        For Each c As String In {"15021", "15022"}
            Insertar(BDNom, "NomInc", "NomInc_Cve", "INC" & c, "NomInc_Emp", c, "NomInc_Fei", New Date(2026, 3, 10), "NomInc_Fef", New Date(2026, 3, 12), "NomInc_Dia", 3, "NomInc_Tip", "1", "NomInc_SalInt", 522.6D)
        Next
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarIncapacidades)(m.mnuRepIncap, 6)
        ' The full name is NomEmp_Nom, NomEmp_ApePat and NomEmp_ApeMat joined by spaces, as
        ' Empleado sets them.
        Assert.Equal("EMPLEADO 15021 PRUEBA IMSS", CStr(Filas(r, "aCve", "INC15021").Single()("aNomc")).Trim)
        Assert.Equal("", CStr(Filas(r, "aCve", "INC15022").Single()("aNomc")).Trim)
    End Sub

    <Fact>
    Public Sub Abm_Reporte()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15030")
        ' A status-2 movement with the integrated wage 600 × 1.0452 = 627.12, matching what
        ' Empleado stores for a 600 salary.
        Insertar(BDNom, "NomAbm", "NomAbm_Emp", "15030", "NomAbm_Sta", "2", "NomAbm_Pue", "150", "NomAbm_FecMov", Date.Today, "NomAbm_SueDia", 600D, "NomAbm_SueInt", 627.12D)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarAbm)(m.mnuRepAbm, 6)
        Assert.Equal("cyrAbm", r.ReportName())
        ' NomAbm rows for 15030 are not deleted here, so only a positive count is required.
        Assert.True(Contiene(r, "15030") > 0)
    End Sub

    <Theory>
    <InlineData("Antig", "cyrAntiguedad")>
    <InlineData("Onom", "cyrOnomasticos")>
    <InlineData("Vac", "cyrVacaciones")>
    <InlineData("Agu", "cyrAguinaldos")>
    <InlineData("CalcVac", "cyrCalcVac")>
    Public Sub EmpleadosAnuales_ReporteConElEmpleado(menu As String, rpt As String)
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        ' On a personal salary of 800 (the position's is 500), 6 years of seniority: 10 days of vacation.
        Empleado("15040", Date.Today.AddYears(-6).AddMonths(-1), 800D)
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_CmbBasSue = '1' WHERE NomEmp_Cve = '15040'")
        ' The row is deleted and inserted again so it holds 10 vacation days and 15 bonus days
        ' whatever an earlier run left.
        Ejecutar(BDNom, "DELETE FROM NomVac WHERE NomVac_Cve = '06'")
        Insertar(BDNom, "NomVac", "NomVac_Cve", "06", "NomVac_Vac", 10D, "NomVac_Agu", 15D)
        Dim r As ReportDocument
        ' Aguinaldos has its own form; the other four menus share one form, where the employee's
        ' grid row is chosen before printing.
        If menu = "Agu" Then
            r = Imprimir(Of frmNom_ConsultarAguinaldos2)(m.mnuRepAgu, 6)
        Else
            r = Imprimir(Of frmNom_ConsultarAntiguedad)(If(menu = "Antig", m.mnuRepAntig, If(menu = "Onom", m.mnuRepOnom, If(menu = "Vac", m.mnuRepVac, m.mnuRepCalcVac))), 6,
                                                        Sub(f) Elegir(f.grdEmp, "aCve", "15040"))
        End If
        Assert.Equal(rpt, r.ReportName())
        Assert.Single(Filas(r, "aCve", "15040"))
        ' The menus ending in "Vac" are "Vac" and "CalcVac"; 8,000 is the 10 days of row '06'
        ' times the personal 800, where the position's 500 would give 5,000.
        If menu.EndsWith("Vac") Then Assert.Equal(8000D, CDec(Filas(r, "aCve", "15040")(0)("aImpVac")))
    End Sub

    ''' <summary>The five Plaza values of the employee form, each with its label in the three lists that name them, and its months of seniority in Onomásticos.</summary>
    <Fact>
    Public Sub Plazas_CadaUnaConSuNombreYSusMeses()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Dim plazas As String() = {"PLANTA", "EVENTUAL", "CONFIANZA", "SINDICALIZADO", "A PRUEBA"}
        For i As Integer = 0 To 4
            ' Keys 15041 to 15045 get NomEmp_CmbPla values 0 to 4, so value i is expected to show
            ' the label plazas(i).
            Empleado("1504" & (i + 1))
            Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_CmbPla = @p0 WHERE NomEmp_Cve = @p1", i.ToString, "1504" & (i + 1))
        Next
        Dim onom As ReportDocument = Imprimir(Of frmNom_ConsultarAntiguedad)(m.mnuRepOnom, 6)
        ' With Empleado's default ingress of 15 January 2020, each of the five must show a
        ' positive count of months.
        Assert.All(Enumerable.Range(1, 5), Sub(i) Assert.True(CDec(Filas(onom, "aCve", "1504" & i).Single()("aAntigMes")) > 0))
        ' The Onomásticos report already printed is checked again together with the aguinaldo and
        ' ISPT-in-favour lists; in each, keys 15041 to 15045 must show the labels in the order of
        ' plazas.
        For Each r As ReportDocument In {onom, Imprimir(Of frmNom_ConsultarAguinaldos2)(m.mnuRepAgu, 6), Imprimir(Of frmNom_ModificarIsptFavor)(m.mnuRepSalIsptFav, 6)}
            Assert.Equal(plazas, Enumerable.Range(1, 5).Select(Function(i) CStr(Filas(r, "aCve", "1504" & i).Single()("aNpla"))))
        Next
    End Sub

    ''' <summary>Seniority counts whole years from the anniversary: four years less a day, over a leap day, is 3 years and 11 months.</summary>
    <Fact>
    Public Sub Antiguedad_UnDiaAntesDelAniversarioNoCuentaElAno()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        ' Ingress is relative to the run date: run on 10 March 2026 it is 11 March 2022, one day
        ' short of four years, which gives 3 years and 11 months.
        Empleado("15046", Date.Today.AddYears(-4).AddDays(1))
        Dim fila As DataRow = Filas(Imprimir(Of frmNom_ConsultarAntiguedad)(m.mnuRepAntig, 6), "aCve", "15046").Single()
        Assert.Equal({3D, 11D}, {CDec(fila("aAnt")), CDec(fila("aAmeses"))})
    End Sub

    ''' <summary>
    ''' Adds one payroll line for emp. The NomPno header for folio fol is created only the first
    ''' time, so the perception and deduction lines of a test share it; its period runs from fec
    ''' minus 14 days to fec. Quantity is always 15 and the unit value is ext / 15, e.g. 7,500 gives
    ''' 500 and 900 gives 60. The bimester is (month + 1) \ 2 as two digits: February gives "01",
    ''' March "02", June "03".
    ''' </summary>
    Private Shared Sub Nomina(emp As String, fol As String, fec As Date, tip As String, pos As String, ext As Decimal)
        If Escalar(BDNom, "SELECT COUNT(*) FROM NomPno WHERE NomPno_Fol = @p0", fol) = 0 Then
            Insertar(BDNom, "NomPno", "NomPno_Fol", fol, "NomPno_Fe1", fec.AddDays(-14), "NomPno_Fe2", fec, "NomPno_Sta", "1", "NomPno_Des", "NOMINA " & fol, "NomPno_Fec", fec, "NomPno_Mes", fec.ToString("MM"))
        End If
        Insertar(BDNom, "NomNom", "NomNom_Fec1", fec.AddDays(-14), "NomNom_Fec2", fec, "NomNom_Emp", emp, "NomNom_Cla", "150", "NomNom_Dep", "150", "NomNom_Pue", "150",
                 "NomNom_Tip", tip, "NomNom_Pos", pos, "NomNom_Can", 15D, "NomNom_Unit", ext / 15D, "NomNom_Sta", "1", "NomNom_Ext", ext, "NomNom_FolNom", fol, "NomNom_Fec", fec,
                 "NomNom_Mes", fec.ToString("MM"), "NomNom_Bim", ((fec.Month + 1) \ 2).ToString("00"))
    End Sub

    <Theory>
    <InlineData("Acum", "cyrAcumuladoEmp")>
    <InlineData("AcumCon", "cyrAcumuladoCon")>
    <InlineData("ConPer", "cyrConstanciaPer")>
    Public Sub Acumulados_ReporteConLaNomina(menu As String, rpt As String)
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15050")
        ' Only this employee's payroll lines are cleared; the NomPno header of folio 00015001
        ' stays and the Nomina calls reuse it.
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '15050'")
        ' Type "0" lines appear under the income columns (aIng…) and type "1" lines under the
        ' deduction columns (aEgr…) of these reports.
        Nomina("15050", "00015001", New Date(2026, 2, 15), "0", "01", 7500D)
        Nomina("15050", "00015001", New Date(2026, 2, 15), "1", "01", 900D)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarAcumulados)(If(menu = "Acum", m.mnuRepAcum, If(menu = "AcumCon", m.mnuRepAcumCon, m.mnuRepConPer)), 6,
                                                                          Sub(f) If menu = "ConPer" Then Elegir(f.grdEmp, "aCve", "15050"))
        Assert.Equal(rpt, r.ReportName())
        If menu = "AcumCon" Then
            ' The per-concept report adds concept 01 over every employee in the shared database,
            ' so only a lower bound is asserted.
            Assert.True(Filas(r, "aIngCve", "01").Sum(Function(x) CDec(x("aIngExt"))) >= 7500D)
            Assert.True(Filas(r, "aEgrCve", "01").Sum(Function(x) CDec(x("aEgrExt"))) >= 900D)
        Else
            Assert.Equal(7500D, CDec(Filas(r, "aCve", "15050").Single()("aIngExt")))
        End If
    End Sub

    ''' <summary>The unit value of a deduction is its amount over its quantity, as for incomes: 900 over 15 is 60.</summary>
    <Fact>
    Public Sub Acumulados_ValorUnitarioDeLaDeduccion()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15052")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '15052'")
        Nomina("15052", "00015009", New Date(2026, 2, 15), "0", "01", 7500D)
        Nomina("15052", "00015009", New Date(2026, 2, 15), "1", "01", 900D)
        ' 7,500 over the quantity of 15 gives the income's unit value of 500.
        Dim fila As DataRow = Filas(Imprimir(Of frmNom_ConsultarAcumulados)(m.mnuRepAcum, 6), "aCve", "15052").Single()
        Assert.Equal({500D, 60D}, {CDec(fila("aIngUnit")), CDec(fila("aEgrUnit"))})
    End Sub

    <Fact>
    Public Sub PercepcionesYDeducciones_Reporte()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15051")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '15051'")
        Nomina("15051", "00015002", New Date(2026, 3, 15), "0", "01", 6000D)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarIngresosYdeducciones)(m.mnuRepIngDed, 6)
        Assert.Equal("cyrIngDed", r.ReportName())
        ' A single March perception of 6,000 must put at least one row holding the key in the
        ' report.
        Assert.True(Contiene(r, "15051") > 0)
    End Sub

    Private Shared Sub DobleClic(c As Control)
        ' Control.OnDoubleClick is protected, so reflection calls it with empty arguments; it
        ' raises the control's DoubleClick handlers without any mouse input.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub DeclaracionAnual_ArchivoDem()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15060")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '15060'")
        Nomina("15060", "00015003", New Date(2026, 4, 15), "0", "01", 9000D)
        Dim strArch As String = Nothing
        Abrir(Of frmNom_ConsultarDecAnual)(Sub() m.mnuRepDecAnual.PerformClick(),
                                           Sub(f)
                                               f.txtArch.Text = "DEM15"
                                               ' Button 2 writes the file under the typed name; its
                                               ' path is then read from the form's private field
                                               ' strArch.
                                               Pulsar(f.tbaPrincipal, 2)
                                               strArch = CStr(GetType(frmNom_ConsultarDecAnual).GetField("strArch", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                           End Sub)
        Assert.True(Mostrado("Archivo creado en:"))
        ' Backslashes are turned into forward slashes before reading. The employee's line is found
        ' by its RFC between pipes and must also hold the name and the amount 9000 as whole
        ' pipe-delimited fields.
        Dim linea As String = File.ReadAllLines(strArch.Replace("\", "/")).Single(Function(l) l.Contains("|PUEI800101060|"))
        Assert.Contains("|EMPLEADO 15060|", linea)
        Assert.Contains("|9000|", linea)
        ' A company without employees makes no file, and a second click finds its connections closed.
        CrearBase("BDNom_T060", "BDNom.sql")
        ' AutVerNom must answer the string "False" for the new database, and modstrcnnBDNom is
        ' then pointed at it, so the window opened next works on this empty company.
        Assert.Equal("False", New dllActualizaBDNom.ClaActBDNom().AutVerNom(Cnn(BDCnt), Cnn("BDNom_T060")))
        modstrcnnBDNom = Cnn("BDNom_T060")
        Abrir(Of frmNom_ConsultarDecAnual)(Sub() m.mnuRepDecAnual.PerformClick(), Sub(f)
                                                                                 Pulsar(f.tbaPrincipal, 2)
                                                                                 Pulsar(f.tbaPrincipal, 2)
                                                                             End Sub)
    End Sub

    <Fact>
    Public Sub IsptAFavor_CalculoYSaldoModificado()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        ' 15071 has the same year as 15070 but has left: nothing stays in its favour.
        For Each e As String In {"15070", "15071"}
            Empleado(e)
            Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = @p0", e)
        Next
        ' 15071 is marked as left after both employees are built, so both get identical payroll
        ' lines below.
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_StaBaj = '1' WHERE NomEmp_Cve = '15071'")
        ' Every NomTab row whose key starts with 12 is removed, leaving only bracket 1201 inserted
        ' below: from 0.01 to 9,999,999, no fixed part, 10 percent.
        Ejecutar(BDNom, "DELETE FROM NomTab WHERE NomTab_Cve LIKE '12%'")
        ' The same concepts as CicloNominaTests (shared database): sueldo 0-01 and ISPT 1-01, whose vector marks every perception taxable.
        For Each c As Object() In {New Object() {"0", "SUELDO", "0", "001"}, New Object() {"1", "ISPT", "2", "002"}}
            ' Each concept is inserted only when missing, since another test class may already
            ' have created it.
            If Escalar(BDNom, "SELECT COUNT(*) FROM NomCon WHERE NomCon_Cve = @p0 AND NomCon_Pos = '01'", c(0)) = 0 Then
                Insertar(BDNom, "NomCon", "NomCon_Cve", c(0), "NomCon_Pos", "01", "NomCon_Cid", c(0) & "01", "NomCon_Des", c(1), "NomCon_Uni", c(2), "NomCon_Sue", "0", "NomCon_Hab", "0", "NomCon_Fac", 1D,
                         "NomCon_Vec", New String(If(c(0) = "0", "0"c, "1"c), 100), "NomCon_Tip", "0", "NomCon_SatTipPerDed", c(3))
            End If
        Next
        Insertar(BDNom, "NomTab", "NomTab_Cve", "1201", "NomTab_Pos", "01", "NomTab_Inf", 0.01D, "NomTab_Sup", 9999999D, "NomTab_Fij", 0D, "NomTab_Por", 10D)
        For Each e As String In {"15070", "15071"}
            ' With 10,000 of income taxed at 10 percent the tax is 1,000; 1,500 was withheld, so
            ' 500 is left in favour, the value asserted for 15070.
            Nomina(e, "00015004", New Date(2026, 5, 15), "0", "01", 10000D)
            Nomina(e, "00015004", New Date(2026, 5, 15), "1", "01", 1500D)
        Next
        ' The "Yes" is queued before the calculation's button 2 is pressed inside antes; button 4
        ' then prints.
        Respuestas.Enqueue("Yes")
        Dim r As ReportDocument = Imprimir(Of frmNom_CalcularIspt)(m.mnuAltCalIsptFav, 4, Sub(f) Pulsar(f.tbaPrincipal, 2))
        Assert.Equal("cyrCalcIspt", r.ReportName())
        ' Ordered by key, so row 0 is 15070 and row 1 is the employee who left.
        Dim t As DataTable = Consulta(BDNom, "SELECT NomEmp_IsptFavor, NomEmp_IsptSaldo FROM NomEmp WHERE NomEmp_Cve IN ('15070', '15071') ORDER BY NomEmp_Cve")
        Assert.Equal(500D, CDec(t.Rows(0)(0)))
        Assert.Equal({0D, 0D}, {CDec(t.Rows(1)(0)), CDec(t.Rows(1)(1))})
        ' The balance is edited by choosing 15070, double-clicking to load it, typing 123.45 and
        ' pressing button 4; the report printed afterwards must carry the saved value.
        r = Imprimir(Of frmNom_ModificarIsptFavor)(m.mnuRepSalIsptFav, 6,
                                                   Sub(f)
                                                       Elegir(f.grdEmp, "aCve", "15070")
                                                       DobleClic(f.grdEmp)
                                                       f.txtSalIspt.Text = "123.45"
                                                       Pulsar(f.tbaPrincipal, 4)
                                                   End Sub)
        Assert.Equal(123.45D, CDec(Escalar(BDNom, "SELECT NomEmp_IsptSaldo FROM NomEmp WHERE NomEmp_Cve = '15070'")))
        Assert.Equal("cyrIsptFavor", r.ReportName())
        Assert.Equal(123.45D, CDec(Filas(r, "aCve", "15070").Single()("aIsptSaldo")))
    End Sub

    ''' <summary>The balance goes to the employee loaded by the double click, even when another row is clicked before saving.</summary>
    <Fact>
    Public Sub IsptAFavor_SaldoAlEmpleadoCargadoAunqueSeElijaOtraFila()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        For Each e As String In {"15072", "15073"}
            Empleado(e)
        Next
        ' Both start with a balance of 10, so an unchanged 10 for 15073 shows nothing was written
        ' to it.
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_IsptSaldo = 10 WHERE NomEmp_Cve IN ('15072', '15073')")
        Dim r As ReportDocument = Imprimir(Of frmNom_ModificarIsptFavor)(m.mnuRepSalIsptFav, 6,
                                                                     Sub(f)
                                                                         Elegir(f.grdEmp, "aCve", "15072")
                                                                         DobleClic(f.grdEmp)
                                                                         f.txtSalIspt.Text = "77.50"
                                                                         ' Choosing 15073 after typing the amount must not
                                                                         ' redirect the save.
                                                                         Elegir(f.grdEmp, "aCve", "15073")
                                                                         Pulsar(f.tbaPrincipal, 4)
                                                                     End Sub)
        Assert.Equal({77.5D, 10D}, {CDec(Filas(r, "aCve", "15072").Single()("aIsptSaldo")), CDec(Filas(r, "aCve", "15073").Single()("aIsptSaldo"))})
    End Sub

    <Fact>
    Public Sub Ptu_DiasEIngresosYReporte()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15080")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '15080'")
        Nomina("15080", "00015005", New Date(2026, 6, 15), "0", "01", 3000D)
        ' The payroll line is 3,000, but the annual income stored in NomEmp is 60,000; the report
        ' below must show the stored 60,000.
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_DiasTrab = 300, NomEmp_IngAnual = 60000, NomEmp_NoPtu = '0' WHERE NomEmp_Cve = '15080'")
        ' The PTU settings are module fields, set directly before the forms open; here no income
        ' cap is set.
        modDecPtuImp = 10000D : modDecPorcDia = 50D : modDecPorcImp = 50D : modDecDiasPptu = 60D : modDecPtuTop = 0D
        ' Button 8 of the maintenance form prints the cyrPtu list.
        Dim r As ReportDocument = Imprimir(Of frmNom_ManModificarPtu)(m.mnuManDiaIngPtu, 8)
        Assert.Equal("cyrPtu", r.ReportName())
        Assert.Equal(60000D, CDec(Filas(r, "aCve", "15080").Single()("aIngAnu")))
        r = Imprimir(Of frmNom_ConsultarPtu)(m.mnuRepAnuPtu, 6)
        Assert.Equal("cyrPtuRes", r.ReportName())
        Dim f As DataRow = Filas(r, "aCve", "15080").Single()
        Assert.True(CDec(f("aPtuDia")) > 0 AndAlso CDec(f("aPtuIng")) > 0)
        ' The total must be exactly the days part plus the income part.
        Assert.Equal(CDec(f("aPtuDia")) + CDec(f("aPtuIng")), CDec(f("aPtuTot")))
    End Sub

    <Fact>
    Public Sub Ptu_ModificarDiasEIngresos_LaBitacoraLlevaLoGrabado()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15083")
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_DiasTrab = 300, NomEmp_IngAnual = 60000 WHERE NomEmp_Cve = '15083'")
        Assert.NotNull(Abrir(Of frmNom_ManModificarPtu)(Sub() m.mnuManDiaIngPtu.PerformClick(),
                                                      Sub(f)
                                                          f.txtEmp.Text = "15083"
                                                          f.txtDias.Text = "250"
                                                          f.txtIngr.Text = "50000"
                                                          ' Button 2 saves the days and income typed for
                                                          ' 15083.
                                                          Pulsar(f.tbaPrincipal, 2)
                                                      End Sub))
        Assert.Equal(250D, CDec(Escalar(BDNom, "SELECT NomEmp_DiasTrab FROM NomEmp WHERE NomEmp_Cve = '15083'")))
        ' The log text must show both changes, the income with thousands separators and two
        ' decimals; the % signs let any text surround and separate them.
        Assert.True(CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomSeguridad WHERE NomSeguridad_Act LIKE @p0", "%PTU, Dias: de 300 a 250 %Percepciones: de 60,000.00 a 50,000.00%")) > 0)
    End Sub

    <Fact>
    Public Sub Ptu_ElTopeDeIngresoIgualaLaParteDeIngresos()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        For Each e As Object() In {New Object() {"15081", 60000D}, New Object() {"15082", 10000D}}
            Empleado(CStr(e(0)))
            Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = @p0", e(0))
            Nomina(CStr(e(0)), "00015007", New Date(2026, 6, 15), "0", "01", 3000D)
            Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_DiasTrab = 300, NomEmp_IngAnual = @p0, NomEmp_NoPtu = '0' WHERE NomEmp_Cve = @p1", e(1), e(0))
        Next
        ' 15081's income of 60,000 is above the modDecPtuTop of 10,000 and 15082's equals it, so
        ' equal income parts mean the higher income was counted as 10,000.
        modDecPtuImp = 10000D : modDecPorcDia = 50D : modDecPorcImp = 50D : modDecDiasPptu = 60D : modDecPtuTop = 10000D : modDecPtuPorTop = 0D
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarPtu)(m.mnuRepAnuPtu, 6)
        Dim alto As Decimal = CDec(Filas(r, "aCve", "15081").Single()("aPtuIng"))
        Assert.True(alto > 0)
        Assert.Equal(CDec(Filas(r, "aCve", "15082").Single()("aPtuIng")), alto)
    End Sub

    <Fact>
    Public Sub SalarioIntegrado_ReporteBimestral()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15090")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '15090'")
        Nomina("15090", "00015006", New Date(2026, 3, 15), "0", "01", 7500D)
        Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarIngresosYdeducciones)(m.mnuRepSalInt, 6)
        Assert.Equal("cyrSalIntegrado", r.ReportName())
        ' Exactly one row for 15090, whose March payroll line falls in bimester "02".
        Assert.Single(Filas(r, "aCve", "15090"))
    End Sub

    ''' <summary>A daily wage of 2,490 under the ceiling of 25 UMA of 100 (2,500) whose integrated wage, with 15 days of bonus, passes it: the integrated wage is capped at 2,500.</summary>
    <Fact>
    Public Sub SalarioIntegrado_TopadoAlTecho()
        Dim m As frmNom_MenuPrincipal = SesionConArranque()
        Empleado("15091", New Date(2020, 1, 15), 2490D)
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_CmbBasSue = '1' WHERE NomEmp_Cve = '15091'")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '15091'")
        ' 37,350 is 15 days at 2,490.
        Nomina("15091", "00015007", New Date(2026, 3, 15), "0", "01", 37350D)
        ' Row '06' is recreated with 15 bonus days, as in EmpleadosAnuales.
        Ejecutar(BDNom, "DELETE FROM NomVac WHERE NomVac_Cve = '06'")
        Insertar(BDNom, "NomVac", "NomVac_Cve", "06", "NomVac_Vac", 10D, "NomVac_Agu", 15D)
        ' A factor of 25 on an UMA of 100 gives the 2,500 ceiling. Finally puts the saved UMA back
        ' and sets the factor to 0, so later tests do not run under this ceiling.
        Ejecutar(BDNom, "UPDATE NomIms SET NomIms_ToEm = 25 WHERE NomIms_Cve = '0001'")
        Dim uma As Decimal = mdecUma
        mdecUma = 100D
        Try
            Dim r As ReportDocument = Imprimir(Of frmNom_ConsultarIngresosYdeducciones)(m.mnuRepSalInt, 6)
            Assert.Equal(2500D, CDec(Filas(r, "aCve", "15091").Single()("aSueIntBim")))
        Finally
            mdecUma = uma
            Ejecutar(BDNom, "UPDATE NomIms SET NomIms_ToEm = 0 WHERE NomIms_Cve = '0001'")
        End Try
    End Sub

End Class
