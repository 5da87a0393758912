Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports WelveTor

''' <summary>PTU in the pre-payroll and its calculation from last year's database, the time-clock import, and ABM maintenance.</summary>
Public Class PtuAbmTests

    ''' <summary>
    ''' Seeds a pre-payroll folio holding two employees with a PTU total of 5,000 each, one of whom
    ''' already has a row in it. It then runs the PTU menu item of the calculation form. The
    ''' employee already present must keep its single row, and the other must receive the 5,000
    ''' perception plus its withholding.
    ''' </summary>
    <Fact>
    Public Sub PreNominaPtu_RegistraPtuEIsr_SaltandoAlQueYaEsta()
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        ' The DELETE that follows removes any rows an earlier run left in this folio, so the row
        ' counts asserted below start from nothing but what the test inserts.
        CicloNominaTests.FolioPreNomina("00045001", "0")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = '00045001'")
        For Each emp As String In {"45001", "45004"}
            ImssAnualesTests.Empleado(emp)
            ' The flag value '0' together with a total of 5,000 is the state under which 45004
            ' later receives its PTU. The same UPDATE runs for 45001, so only the existing row
            ' sets the two employees apart.
            Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_ImpPtuTot = 5000, NomEmp_NoPtu = '0' WHERE NomEmp_Cve = @p0", emp)
        Next
        ' 45001 is already in the pre-payroll (vwNom needs its department's cost centre): it is skipped, and the employees after it still get their PTU.
        If Escalar(BDNom, "SELECT COUNT(*) FROM NomCec WHERE NomCec_Clave = '450'") = 0 Then Insertar(BDNom, "NomCec", "NomCec_Clave", "450", "NomCec_Nombre", "CENTRO 450")
        Ejecutar(BDNom, "UPDATE NomDep SET NomDep_Cec = '450' WHERE NomDep_Cve = '150'")
        ' The only row for 45001 in the folio: a perception under concept type 0, position 01,
        ' worth 100. The first assertion checks that running PTU adds nothing next to it.
        Insertar(BDNom, "NomNom", "NomNom_Emp", "45001", "NomNom_FolNom", "00045001", "NomNom_Tip", "0", "NomNom_Pos", "01", "NomNom_Ext", 100D, "NomNom_Sta", "0",
                 "NomNom_Dep", "150", "NomNom_Pue", "150", "NomNom_Cla", "150")
        ' The tax table is replaced by one band from 0.01 to 99,999,999 with no fixed part and
        ' 10%, so any taxed amount pays exactly a tenth of itself.
        Ejecutar(BDNom, "DELETE FROM NomTab WHERE NomTab_Cve = '3000'")
        Insertar(BDNom, "NomTab", "NomTab_Cve", "3000", "NomTab_Pos", "01", "NomTab_Inf", 0.01D, "NomTab_Sup", 99999999D, "NomTab_Fij", 0D, "NomTab_Por", 10D)
        mdecUma = 100D
        ' AbrirCargada opens the form through its menu item and runs the lambda on it once it is
        ' loaded. Every assertion below therefore reads the database after the form has done its
        ' work.
        CicloNominaTests.AbrirCargada(Of frmNom_CalcularNomina)(Sub() m.mnuAltCalcNomina.PerformClick(),
                                                               Sub(f)
                                                                   f.txtCve.Text = "00045001"
                                                                   ' The answers are queued before the click because
                                                                   ' the menu item's prompts appear during the click.
                                                                   ' The confirmation is answered first and the closing
                                                                   ' notice second, in that order.
                                                                   Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                                                                   f.mnuNomPtu.PerformClick()
                                                               End Sub)
        ' Still exactly one row for 45001, so the employee already present was skipped rather than
        ' given a second PTU row.
        Assert.Equal(1, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomNom WHERE NomNom_FolNom = '00045001' AND NomNom_Emp = '45001'")))
        ' Importe reads the amount for folio, employee, concept type and position. Type 0,
        ' position 12 carries the whole 5,000 of 45004.
        Assert.Equal(5000D, CicloNominaTests.Importe("00045001", "45004", "0", "12"))
        ' Art. 174: 15 UMA (1,500) exempt; the monthly table's 10% over the 3,500 taxed.
        Assert.Equal(350D, CicloNominaTests.Importe("00045001", "45004", "1", "01"))
    End Sub

    ''' <summary>
    ''' The ordinary salary concept is switched to hours, and the clock file gives 45002 eighty
    ''' hours. After the import, the folio must hold one row of concept 0/01 whose quantity is 80,
    ''' that is, hours rather than days.
    ''' </summary>
    <Fact>
    Public Sub RelojChecador_CreaLaPreNominaDelArchivo()
        Dim m As frmNom_MenuPrincipal = CicloNominaTests.Inicio()
        ImssAnualesTests.Empleado("45002")
        ' A company that pays the ordinary salary (concept 01) by the hour: 62.50 an hour in position 150.
        Ejecutar(BDNom, "UPDATE NomCon SET NomCon_Uni = '1' WHERE NomCon_Cve = '0' AND NomCon_Pos = '01'")
        ' Eight hours a day at 62.50 makes a daily wage of 500 for position 150.
        Ejecutar(BDNom, "UPDATE NomPue SET NomPue_Hrs = 8, NomPue_SueHor = 62.5 WHERE NomPue_Cve = '150'")
        CicloNominaTests.FolioPreNomina("00045002", "0")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = '00045002'")
        ' Set to 100, above the 80 hours the file gives the employee.
        mdecMaxHrs = 100
        Directory.CreateDirectory(Path.Combine("C:", "SierraDocs", "Varios")) ' where Validar_Archivo writes its report of bad lines
        Dim csv As String = Path.Combine(Trabajo, "reloj45.csv")
        ' A header line followed by a single employee line. Only the hours column is non-zero, so
        ' the import has nothing but ordinary hours to register.
        File.WriteAllLines(csv, {"Emp,Hrs,Ext,Cum,Per,Des,Fes,FesLab", "45002,80,0,0,0,0,0,0"})
        CicloNominaTests.AbrirCargada(Of frmNom_CalcularNomina)(Sub() m.mnuAltCalcNomina.PerformClick(),
                                                               Sub(f)
                                                                   f.txtCve.Text = "00045002"
                                                                   ' The form's private file dialog is fetched so
                                                                   ' ElegirArchivo can answer it with the CSV path when
                                                                   ' the clock menu item opens it.
                                                                   Dim dlg As FileDialog = DirectCast(TablasConceptosTests.Campo(f, "opfExplorador"), FileDialog)
                                                                   Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                                                                   TablasConceptosTests.ElegirArchivo(dlg, csv, Sub() f.mnuRelojCheck.PerformClick())
                                                               End Sub)
        ' The filter on type 0, position 01 picks the ordinary salary row. Exactly one such row
        ' with quantity 80 shows that the file line became a single pre-payroll row.
        Dim t As DataTable = Consulta(BDNom, "SELECT * FROM NomNom WHERE NomNom_FolNom = '00045002' AND NomNom_Emp = '45002' AND NomNom_Tip = '0' AND NomNom_Pos = '01'")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(80D, CDec(t.Rows(0)("NomNom_Can")))
    End Sub

    ''' <summary>Last year's database with these employees (key, days, income) in its December payroll, and PTU settings of 12,000 shared 50/50 over a 60-day minimum.</summary>
    Private Shared Function PtuDelAnoAnterior(ParamArray empleados As Object()()) As frmNom_MenuPrincipal
        ' SesionConArranque returns the main menu whose PTU menu item the callers click once this
        ' setup is done.
        Dim m As frmNom_MenuPrincipal = ImssAnualesTests.SesionConArranque()
        ' Last year's database name is built from the licence and the year before Ano. For a
        ' current year N it ends in N-1, which is where the PTU form looks for the days and income
        ' it divides.
        Dim bdAnt As String = "BDNom_" & Licencia & "_" & (CInt(Ano) - 1).ToString
        CrearBase(bdAnt, "BDNom.sql")
        ' The updater's version check must return the string "False" on the newly created database
        ' before any rows go in.
        Assert.Equal("False", New dllActualizaBDNom.ClaActBDNom().AutVerNom(Cnn(BDCnt), Cnn(bdAnt)))
        ImssAnualesTests.Catalogos(bdAnt)
        ' The ordinary salary concept in last year's catalogue, with its PTU field set to "3".
        ' Each December row below is booked under this 0/01 concept.
        Insertar(bdAnt, "NomCon", "NomCon_Cve", "0", "NomCon_Pos", "01", "NomCon_Des", "SUELDO", "NomCon_Uni", "0", "NomCon_Ptu", "3", "NomCon_Vec", New String("0"c, 100))
        ' A closed December folio. Each employee's yearly days and income are given as one row
        ' under it.
        Insertar(bdAnt, "NomPno", "NomPno_Fol", "00045010", "NomPno_Sta", "1", "NomPno_Mes", "12")
        For Each e As Object() In empleados
            ImssAnualesTests.Empleado(CStr(e(0)))
            ' The current database gets the same flag, so each employee is also counted on this
            ' year's side.
            Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_NoPtu = '0' WHERE NomEmp_Cve = @p0", e(0))
            Insertar(bdAnt, "NomEmp", "NomEmp_Cve", e(0), "NomEmp_Nom", "PTU " & CStr(e(0)), "NomEmp_Pue", "150", "NomEmp_StaBaj", "0", "NomEmp_NoPtu", "0")
            ' Can carries the days worked (e(1)) and Ext the income (e(2)), as the caller passes
            ' them.
            Insertar(bdAnt, "NomNom", "NomNom_Emp", e(0), "NomNom_Tip", "0", "NomNom_Pos", "01", "NomNom_Sta", "1", "NomNom_Can", e(1), "NomNom_Ext", e(2), "NomNom_FolNom", "00045010")
        Next
        ' A pool of 12,000 split 50% by days and 50% by income, giving 6,000 to each part. The
        ' minimum is 60 days and both top fields are zero.
        modDecPtuImp = 12000D : modDecPorcDia = 50D : modDecPorcImp = 50D : modDecDiasPptu = 60D : modDecPtuTop = 0D : modDecPtuPorTop = 0D
        ' The answers are queued for the confirmation and closing notice that the caller's click
        ' on the calculate button raises.
        Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
        Return m
    End Function

    ''' <summary>
    ''' Two employees, one with 200 days and 60,000 of income and one with 100 days and 20,000.
    ''' Button 2 computes the PTU and button 4 produces the report whose row for 45020 is checked.
    ''' </summary>
    <Fact>
    Public Sub CalcularPtu_DiasEIngresosDelAnoAnterior()
        Dim m As frmNom_MenuPrincipal = PtuDelAnoAnterior(New Object() {"45020", 200D, 60000D}, New Object() {"45021", 100D, 20000D})
        Dim r As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        CicloNominaTests.AbrirCargada(Of frmNom_CalcularPtu)(Sub() m.mnuAltCalcPtu.PerformClick(),
                                                            Sub(f)
                                                                ' Toolbar button 2 runs the calculation. The next
                                                                ' line captures the report that button 4 builds from
                                                                ' its results.
                                                                Pulsar(f.tbaPrincipal, 2)
                                                                r = ImssAnualesTests.Reporte(Sub() Pulsar(f.tbaPrincipal, 4))
                                                            End Sub)
        ' 4,000 from days (6,000 × 200 / 300) plus 4,500 from income (6,000 × 60,000 / 80,000).
        Assert.Equal(8500D, CDec(ImssAnualesTests.Filas(r, "aCve", "45020").Single()("aTotPtu")))
        ' The employee key is column 0, so the assertions read columns 1 to 5: days, income, days
        ' share, income share and total.
        Dim t As DataTable = Consulta(BDNom, "SELECT NomEmp_Cve, NomEmp_DiasTrab, NomEmp_IngAnual, NomEmp_ImpPtuDia, NomEmp_ImpPtuPer, NomEmp_ImpPtuTot FROM NomEmp WHERE NomEmp_Cve IN ('45020', '45021') ORDER BY NomEmp_Cve")
        ' Days pool 6,000 split 200:100, income pool 6,000 split 60,000:20,000.
        Assert.Equal({200D, 60000D, 4000D, 4500D, 8500D}, Enumerable.Range(1, 5).Select(Function(i) CDec(t.Rows(0)(i))).ToArray())
        ' 6,000 × 100 / 300 = 2,000 and 6,000 × 20,000 / 80,000 = 1,500, totalling 3,500.
        Assert.Equal({100D, 20000D, 2000D, 1500D, 3500D}, Enumerable.Range(1, 5).Select(Function(i) CDec(t.Rows(1)(i))).ToArray())
    End Sub

    ''' <summary>
    ''' An employee with days but no income must keep the share earned by days. A zero income must
    ''' not remove the employee from the calculation or zero the whole PTU.
    ''' </summary>
    <Fact>
    Public Sub CalcularPtu_ConservaLaParteDeDiasDeQuienNoTuvoIngresos()
        ' 45022 worked 100 days (over the 60-day minimum) with no counted income.
        Dim m As frmNom_MenuPrincipal = PtuDelAnoAnterior(New Object() {"45020", 200D, 60000D}, New Object() {"45022", 100D, 0D})
        ' Only button 2 is pressed: the calculation alone writes the shares into NomEmp, and no
        ' report is needed to check them.
        CicloNominaTests.AbrirCargada(Of frmNom_CalcularPtu)(Sub() m.mnuAltCalcPtu.PerformClick(), Sub(f) Pulsar(f.tbaPrincipal, 2))
        ' The key is not selected here, so the five columns are read from index 0.
        Dim t As DataTable = Consulta(BDNom, "SELECT NomEmp_DiasTrab, NomEmp_IngAnual, NomEmp_ImpPtuDia, NomEmp_ImpPtuPer, NomEmp_ImpPtuTot FROM NomEmp WHERE NomEmp_Cve = '45022'")
        ' Days pool 6,000 split 200:100; the income pool goes all to 45020.
        Assert.Equal({100D, 0D, 2000D, 0D, 2000D}, Enumerable.Range(0, 5).Select(Function(i) CDec(t.Rows(0)(i))).ToArray())
    End Sub

    ''' <summary>
    ''' Loads an existing movement of 45030 in the ABM maintenance form, changes its date and both
    ''' salaries, and saves with toolbar button 2. The row must then carry the new values while
    ''' keeping status "2".
    ''' </summary>
    <Fact>
    Public Sub Abm_ModificaYGrabaElMovimiento()
        Dim m As frmNom_MenuPrincipal = ImssAnualesTests.SesionConArranque()
        ImssAnualesTests.Empleado("45030")
        ' Clearing the employee's movements first leaves the inserted row as the only one, so
        ' Rows(0) below reads it.
        Ejecutar(BDNom, "DELETE FROM NomAbm WHERE NomAbm_Emp = '45030'")
        Insertar(BDNom, "NomAbm", "NomAbm_Emp", "45030", "NomAbm_Sta", "2", "NomAbm_Pue", "150", "NomAbm_FecMov", #3/2/2026#, "NomAbm_SueDia", 600D, "NomAbm_SueInt", 627.12D)
        CicloNominaTests.AbrirCargada(Of frmNom_ManModAbm)(Sub() m.mnuManAbm.PerformClick(),
                                                          Sub(f)
                                                              CicloNominaTests.Elegir(f.grdEmp, "aEmp", "45030")
                                                              ' The grid's protected OnClick is invoked to load
                                                              ' the chosen employee's movement into the edit
                                                              ' fields, as a click by the user would.
                                                              TablasConceptosTests.Llamar(f.grdEmp, "OnClick", EventArgs.Empty)
                                                              f.dtpFecMov.Value = #3/5/2026#
                                                              f.txtSueDia.Text = "650.50"
                                                              f.txtSueInt.Text = "679.90"
                                                              ' Enter in the integrated salary field is sent
                                                              ' before saving, as the user presses it after
                                                              ' typing.
                                                              TablasConceptosTests.Llamar(f.txtSueInt, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                                              Pulsar(f.tbaPrincipal, 2)
                                                          End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomAbm WHERE NomAbm_Emp = '45030'").Rows(0)
        ' Only the date part is compared, so any time stored with the movement date does not
        ' matter.
        Assert.Equal(#3/5/2026#, CDate(r("NomAbm_FecMov")).Date)
        Assert.Equal(650.5D, CDec(r("NomAbm_SueDia")))
        Assert.Equal(679.9D, CDec(r("NomAbm_SueInt")))
        ' The edit keeps the movement's status: it stays "2", as inserted.
        Assert.Equal("2", CStr(r("NomAbm_Sta")))
    End Sub

End Class
