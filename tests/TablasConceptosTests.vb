Imports System.IO
Imports System.Reflection
Imports CrystalDecisions.CrystalReports.Engine
Imports Xunit
Imports WelveTor

''' <summary>
''' Drives the payroll catalog windows from the main menu the way a user would. Each test opens a
''' capture window, fills its boxes, fires the handlers that plain property sets do not raise, and
''' saves. It then reads the tables back and opens the matching report window to check the
''' ReportDocument handed to the viewer. Ventana, Mientras and Reporte carry control: a 100 ms
''' Windows Forms timer, started before a menu or toolbar click, finds the modal window once it
''' exists, runs the test's action in it and closes it so the click returns. Tests share the
''' database, so each first deletes or rebuilds the rows it asserts on, and Dispose resets
''' modAccesoAutorizado after each one.
''' </summary>
Public Class TablasConceptosTests
    Implements IDisposable

    ''' <summary>Ends the session a test opened, so a later start test finds Module1 as a fresh start leaves it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        modAccesoAutorizado = False
    End Sub

    ' --- helpers (run on the UI thread) ---
    Friend Shared Function Llamar(obj As Object, metodo As String, ParamArray args() As Object) As Object
        ' GetMethod matches by name only, across public and non-public instance members, so tests
        ' can invoke private event handlers. An overloaded name raises AmbiguousMatchException,
        ' and an absent one gives Nothing, on which Invoke throws. Returns the handler's result,
        ' which is Nothing for a Sub.
        Return obj.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(obj, args)
    End Function

    ''' <summary>
    ''' Reads an instance field by name, private or not, so tests can reach the form's dialog and
    ''' DataView members that have no public property.
    ''' </summary>
    Friend Shared Function Campo(obj As Object, nombre As String) As Object
        Return obj.GetType().GetField(nombre, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>
    ''' Calls the named KeyDown handler directly with a KeyEventArgs for k, which is Enter unless
    ''' another key is passed. Setting Text never raises key events, so the tests commit a typed
    ''' value this way.
    ''' </summary>
    Friend Shared Sub Tecla(obj As Object, metodo As String, ctl As Control, Optional k As Keys = Keys.Enter)
        Llamar(obj, metodo, ctl, New KeyEventArgs(k))
    End Sub

    ''' <summary>While disparar runs (e.g. a modal window), acts on the first visible window that cumple picks.</summary>
    Private Shared Sub Mientras(disparar As Action, cumple As Func(Of Form, Boolean), accion As Action(Of Form))
        ' hecho makes the action run at most once, even if a later tick lands while the action
        ' itself shows another modal window.
        Dim hecho As Boolean = False
        ' A Windows Forms timer ticks on the UI thread through the message loop. Its Tick still
        ' fires while disparar sits inside a modal ShowDialog that pumps messages. 100 ms is the
        ' polling step.
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 If hecho Then Return
                                 ' Only visible forms count, and the first one in
                                 ' Application.OpenForms order that cumple accepts is taken. When
                                 ' nothing matches, the tick returns and polling goes on.
                                 Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso cumple(x))
                                 If f Is Nothing Then Return
                                 hecho = True
                                 ' The timer is stopped before accion runs, so a nested modal
                                 ' window opened by the action cannot be picked up by this same
                                 ' handler.
                                 tmr.Stop()
                                 accion(f)
                             End Sub
        ' Started before disparar because that call does not return until the modal window it
        ' opens is closed.
        tmr.Start()
        Try
            disparar()
        Finally
            ' Stopping in Finally also covers a disparar that throws, or returns without any
            ' window matching; in that case accion never runs.
            tmr.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Entorno.Abrir, but acts only once the window's Load is over (Mono's is_loaded): under Mono a DataGrid given a current row
    ''' before it is laid out throws, and the message box the form shows for it would let the action run mid-Load.
    ''' </summary>
    Private Shared Sub Ventana(Of T As Form)(disparar As Action, accion As Action(Of T))
        ' fallo carries an exception out of the window's action, and hallado records whether the
        ' window ever matched. Both are set inside the lambda that runs during the modal call.
        Dim fallo As Exception = Nothing, hallado As Boolean = False
        ' EnUi wraps the whole wait. The match needs both type T and Cargada, so a form still
        ' inside its Load is passed over until a later tick.
        EnUi(Sub() Mientras(disparar, Function(f) TypeOf f Is T AndAlso Cargada(f),
                            Sub(f)
                                hallado = True
                                ' The action's exception is caught rather than left to escape, so
                                ' the window is still closed below; otherwise the modal call would
                                ' never return.
                                Try
                                    accion(DirectCast(f, T))
                                Catch ex As Exception
                                    fallo = ex
                                End Try
                                ' Closing ends the modal loop so disparar returns. The IsDisposed
                                ' check covers an action that has already closed the window.
                                If Not f.IsDisposed Then f.Close()
                            End Sub))
        ' Rethrown only after the window is gone, as a new Exception with the same message and the
        ' original as InnerException.
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message, fallo)
        ' Fails the test when no window of type T reached the loaded state while disparar ran.
        Assert.True(hallado, GetType(T).Name & " no abrió")
    End Sub

    ''' <summary>Mono's flag that the window's Load has run.</summary>
    Private Shared Function Cargada(f As Form) As Boolean
        ' Reads Form's private is_loaded field by reflection. Where Form has no such field,
        ' GetField gives Nothing and GetValue throws, so this check works only on a runtime whose
        ' Form has that field.
        Return CBool(GetType(Form).GetField("is_loaded", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>Fires disparar and returns the report the viewer was handed (the viewer is closed).</summary>
    Private Shared Function Reporte(disparar As Action) As ReportDocument
        ' Stays Nothing when no frmNom_ImpReportes appears, so a caller's assert on the result
        ' then fails on the missing report.
        Dim rpt As ReportDocument = Nothing
        ' Unlike Ventana, this match does not wait for Cargada. The Reporte property is read and
        ' the viewer is closed at once, which also lets the triggering click return.
        Mientras(disparar, Function(f) TypeOf f Is frmNom_ImpReportes,
                 Sub(f)
                     rpt = DirectCast(f, frmNom_ImpReportes).Reporte
                     f.Close()
                 End Sub)
        Return rpt
    End Function

    ''' <summary>Picks a file in the open-file dialog dlg while disparar runs.</summary>
    Friend Shared Sub ElegirArchivo(dlg As FileDialog, ruta As String, disparar As Action)
        ' The dialog's window is matched by reference against the value of CommonDialog's private
        ' form field for dlg, so another window of the same type is not picked.
        Mientras(disparar, Function(f) f Is GetType(CommonDialog).GetField("form", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg),
                 Sub(f)
                     ' Types the path into the dialog's private file-name combo box, then invokes
                     ' OnClickOpenSaveButton the way the Open button click would.
                     DirectCast(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ComboBox).Text = ruta
                     GetType(FileDialog).GetMethod("OnClickOpenSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dlg, {dlg, EventArgs.Empty})
                 End Sub)
    End Sub

    ''' <summary>
    ''' Creates a tablas folder under Trabajo and points mstrPathDocNom at it, so exports the
    ''' program writes land where the test reads them. The trailing separator lets callers append a
    ''' bare file name, as in d &amp; "Ispt Decenal.csv".
    ''' </summary>
    Private Shared Function Carpeta() As String
        Dim d As String = Path.Combine(Trabajo, "tablas") & Path.DirectorySeparatorChar
        Directory.CreateDirectory(d)
        mstrPathDocNom = d
        Return d
    End Function

    ' --- Tablas de ISPT ---
    <Fact>
    Public Sub TablaIspt_CapturaGrabaExportaImportaEImprime()
        ' Sesion yields the main menu whose items open each window. The DELETE clears clave '10',
        ' the clave the assertions below expect for the decenal table, so a rerun starts from an
        ' empty table.
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim d As String = Carpeta()
        Ejecutar(BDNom, "DELETE FROM NomTab WHERE NomTab_Cve LIKE '10%'")
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_AltaTablas)(Sub() m.mnuAltTabIspt.PerformClick(),
            Sub(f)
                f.cmbTab.SelectedIndex = 1 ' decenal
                ' Each array holds position, lower limit, upper limit, fixed amount and percent
                ' for one bracket. LostFocus handlers are called by hand because assigning Text
                ' moves no focus, and Enter on the percent box commits the bracket.
                For Each r As String() In {New String() {"01", "0.01", "1000", "0", "1.92"}, New String() {"02", "1000.01", "9000", "19.20", "6.40"}}
                    f.txtRen.Text = r(0)
                    f.txtLimInf.Text = r(1) : Llamar(f, "txtLimInf_LostFocus", f.txtLimInf, EventArgs.Empty)
                    f.txtLimSup.Text = r(2) : Llamar(f, "txtLimSup_LostFocus", f.txtLimSup, EventArgs.Empty)
                    f.txtFij.Text = r(3) : Llamar(f, "txtFij_LostFocus", f.txtFij, EventArgs.Empty)
                    f.txtPorc.Text = r(4) : Tecla(f, "txtPorc_KeyDown", f.txtPorc)
                Next
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        ' Ordering by NomTab_Pos lets rows be checked by index: row 1 is the second bracket, with
        ' lower limit 1000.01 and percent 6.40 read back as 6.4.
        Dim t As DataTable = Consulta(BDNom, "SELECT * FROM NomTab WHERE NomTab_Cve LIKE '10%' ORDER BY NomTab_Pos")
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal("10", CStr(t.Rows(0)("NomTab_Cve")).Trim())
        Assert.Equal(1000.01D, CDec(t.Rows(1)("NomTab_Inf")))
        Assert.Equal(6.4D, CDec(t.Rows(1)("NomTab_Por")))
        ' Export writes one line per bracket; import replaces the table with the file's lines.
        Dim csv As String = d & "Ispt Decenal.csv"
        ' Respuestas receives Yes then OK ahead of the export; three more entries are queued ahead
        ' of the import below.
        Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
        Ventana(Of frmNom_AltaTablas)(Sub() m.mnuAltTabIspt.PerformClick(),
            Sub(f)
                f.cmbTab.SelectedIndex = 1
                Pulsar(f.tbaPrincipal, 10)
                ' The file holds one line per bracket with no header. Limits and fixed amount have
                ' two decimals and the percent has four, so "1000" is written as 1000.00 and
                ' "1.92" as 1.9200.
                Assert.Equal({"0.01,1000.00,0.00,1.9200", "1000.01,9000.00,19.20,6.4000"}, File.ReadAllLines(csv))
                ' Appending a third bracket means the import must leave three rows, which the
                ' count after the window checks.
                File.AppendAllText(csv, "9000.01,50000,531.20,10.88" & Environment.NewLine)
                Respuestas.Enqueue("Yes") : Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
                ' The open-file dialog is the form's private opfExplorador; ElegirArchivo picks
                ' csv in it while Pulsar index 8 runs.
                ElegirArchivo(DirectCast(Campo(f, "opfExplorador"), FileDialog), csv, Sub() Pulsar(f.tbaPrincipal, 8))
                ' The report is taken after the import in the same window, so its source already
                ' holds the three imported brackets.
                rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 6))
            End Sub)
        t = Consulta(BDNom, "SELECT * FROM NomTab WHERE NomTab_Cve LIKE '10%' ORDER BY NomTab_Pos")
        Assert.Equal(3, t.Rows.Count)
        ' The appended line carried no position, so "03" shows that the import numbers lines in
        ' file order.
        Assert.Equal("03", CStr(t.Rows(2)("NomTab_Pos")))
        Assert.Equal(10.88D, CDec(t.Rows(2)("NomTab_Por")))
        Assert.Equal("cyrTablaIspt", rpt.ReportName())
        Assert.Equal(3, rpt.DataSourceTable.Rows.Count)
    End Sub

    <Fact>
    Public Sub TablaIspt_ReporteDelMenu_DaLaTablaElegidaEnOrden()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Ejecutar(BDNom, "DELETE FROM NomTab WHERE NomTab_Cve LIKE '07%'")
        ' Position 02 is inserted before 01, so the asserted report order 01, 02 shows the report
        ' sorts by position, not by insertion.
        Insertar(BDNom, "NomTab", "NomTab_Cve", "07", "NomTab_Pos", "02", "NomTab_Inf", 200.01D, "NomTab_Sup", 900D)
        Insertar(BDNom, "NomTab", "NomTab_Cve", "07", "NomTab_Pos", "01", "NomTab_Inf", 0.01D, "NomTab_Sup", 200D)
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarTablasIspt)(Sub() m.mnuRepTabIsp.PerformClick(),
            Sub(f)
                f.cmbTab.SelectedIndex = 0
                rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 2))
            End Sub)
        Assert.Equal("cyrTablaIspt", rpt.ReportName())
        Assert.Equal("SEMANAL", modMsg)
        Assert.Equal({"01", "02"}, rpt.DataSourceTable.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aPos"))).ToArray())
    End Sub

    ' --- Subsidio para el empleo ---
    <Fact>
    Public Sub SubsidioEmpleo_CapturaGrabaEImprimeDesdeElMenu()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Clave '30' is cleared because the monthly selection, cmbTab index 3, stores its rows
        ' there, as the query below expects.
        Ejecutar(BDNom, "DELETE FROM NomSub WHERE NomSub_Cve LIKE '30%'")
        Ventana(Of frmNom_AltaTablaSubEmp)(Sub() m.mnuAltTabSubEmp.PerformClick(),
            Sub(f)
                f.cmbTab.SelectedIndex = 3 ' mensual
                f.txtRen.Text = "01"
                f.txtLimInf.Text = "0.01" : Llamar(f, "txtLimInf_LostFocus", f.txtLimInf, EventArgs.Empty)
                f.txtLimSup.Text = "1768.96" : Llamar(f, "txtLimSup_LostFocus", f.txtLimSup, EventArgs.Empty)
                ' A subsidy row ends at the fixed amount, so Enter is pressed on txtFij rather
                ' than on a percent box as in the ISPT form.
                f.txtFij.Text = "407.02" : Tecla(f, "txtFij_KeyDown", f.txtFij)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Dim t As DataTable = Consulta(BDNom, "SELECT * FROM NomSub WHERE NomSub_Cve LIKE '30%'")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("01", CStr(t.Rows(0)("NomSub_Pos")))
        Assert.Equal(1768.96D, CDec(t.Rows(0)("NomSub_Sup")))
        Assert.Equal(407.02D, CDec(t.Rows(0)("NomSub_Fij")))
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarTabSubsEmp)(Sub() m.mnuRepTabSubEmp.PerformClick(),
            Sub(f)
                ' The report is opened on the same monthly table, so its single row must carry the
                ' fixed amount captured above.
                f.cmbTab.SelectedIndex = 3
                rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 2))
            End Sub)
        Assert.Equal("cyrTablaSubEmp", rpt.ReportName())
        Assert.Equal("MENSUAL", modMsg)
        Assert.Equal(1, rpt.DataSourceTable.Rows.Count)
        Assert.Equal(407.02D, CDec(rpt.DataSourceTable.Rows(0)("aFij")))
    End Sub

    ' --- Porcentajes de IMSS ---
    <Fact>
    Public Sub PorcentajesImss_GrabaLaFilaYElReporteLlegaAlVisor()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Ventana(Of frmNom_AltaPorImss)(Sub() m.mnuAltPorImss.PerformClick(),
            Sub(f)
                ' Typed with five decimals, 0.54355 is stored as 0.5436, rounded to four places;
                ' 1.125 and 25 come back unchanged.
                f.txtRtPa.Text = "0.54355" : Llamar(f, "txtRtPa_LostFocus", f.txtRtPa, EventArgs.Empty)
                f.txtCvEm.Text = "1.125" : Llamar(f, "txtCvEm_LostFocus", f.txtCvEm, EventArgs.Empty)
                f.txtToSa.Text = "25" : Llamar(f, "txtToSa_LostFocus", f.txtToSa, EventArgs.Empty)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomIms WHERE NomIms_Cve = '0001'").Rows(0)
        Assert.Equal(0.5436D, CDec(r("NomIms_RtPa")))
        Assert.Equal(1.125D, CDec(r("NomIms_CvEm")))
        Assert.Equal(25D, CDec(r("NomIms_ToSa")))
        ' The report reads NomIms, not the view a new session (Module1) or an earlier report (the vacation table) left.
        For Each anterior As DataView In {New DataView, Consulta(BDNom, "SELECT * FROM vwVac").DefaultView}
            ' modDataView is set to the leftover view before the menu opens the report window, so
            ' each pass checks the report ignores it. The first pass uses an empty view.
            modDataView = anterior
            Dim rpt As ReportDocument = Nothing
            Ventana(Of frmNom_ConsultarPorcImss)(Sub() m.mnuRepPorImss.PerformClick(),
                Sub(f)
                    ' The window loads the saved row and shows 1.125 with four decimals.
                    Assert.Equal("1.1250", f.txtCvEm.Text)
                    rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 2))
                End Sub)
            Assert.Equal("cyrPorcImss", rpt.ReportName())
            ' The row is found by clave rather than by index, so other rows in the report source
            ' do not affect the check.
            Assert.Equal(1.125D, CDec(rpt.DataSourceTable.Select("NomIms_Cve = '0001'")(0)("NomIms_CvEm")))
        Next
    End Sub

    <Fact>
    Public Sub PorcentajesImss_GrabarTomaLaCajaQueSeEstaEditando()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The toolbar takes no focus, so the box being edited has not lost it when Grabar is clicked.
        Ventana(Of frmNom_AltaPorImss)(Sub() m.mnuAltPorImss.PerformClick(),
            Sub(f)
                ' Focus goes to txtRtPa and no LostFocus is called, so a stored 0.6125 can only
                ' come from the save reading the box still being edited.
                f.txtRtPa.Focus()
                f.txtRtPa.Text = "0.6125"
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Assert.Equal(0.6125D, CDec(Consulta(BDNom, "SELECT * FROM NomIms WHERE NomIms_Cve = '0001'").Rows(0)("NomIms_RtPa")))
    End Sub

    ' --- Vacaciones y aguinaldo ---
    <Fact>
    Public Sub VacacionesAguinaldo_CreaLaTablaSolaGrabaEImprime()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Ejecutar(BDNom, "DELETE FROM NomVac")
        ' NomVac is emptied and seeded with only clave 01, holding 12, 20 and 25, values the
        ' generated table must keep.
        Insertar(BDNom, "NomVac", "NomVac_Cve", "01", "NomVac_Vac", 12D, "NomVac_Agu", 20D, "NomVac_Pri", 25D)
        ' A single Yes is queued ahead of the two toolbar presses below.
        Respuestas.Enqueue("Yes")
        Ventana(Of frmNom_AltaTabAguVac)(Sub() m.mnuAltTabAguVac.PerformClick(),
            Sub(f)
                ' The aguinaldo and prima typed here, 15 and 25, are what the generated rows
                ' carry, as row 49 shows.
                f.txtCntAgu.Text = "15" : Llamar(f, "txtCntAgu_LostFocus", f.txtCntAgu, EventArgs.Empty)
                f.txtCntPri.Text = "25" : Llamar(f, "txtCntPri_LostFocus", f.txtCntPri, EventArgs.Empty)
                Pulsar(f.tbaPrincipal, 10)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Dim t As DataTable = Consulta(BDNom, "SELECT * FROM NomVac ORDER BY NomVac_Cve")
        ' Fifty rows result although only one was seeded, and ordering by NomVac_Cve puts the
        ' seeded '01' at index 0.
        Assert.Equal(50, t.Rows.Count)
        ' The year already there keeps its values; the rest follow the law's scale.
        Assert.Equal(12D, CDec(t.Rows(0)("NomVac_Vac")))
        Assert.Equal(20D, CDec(t.Rows(0)("NomVac_Agu")))
        ' Indexes 1, 2, 3 and 7 are the second, third, fourth and eighth rows, with 8, 10, 12 and
        ' 12 days. Index 19 gives 18 and the last, index 49, gives 30.
        Assert.Equal({8D, 10D, 12D, 12D}, {1, 2, 3, 7}.Select(Function(i) CDec(t.Rows(i)("NomVac_Vac"))).ToArray())
        Assert.Equal(18D, CDec(t.Rows(19)("NomVac_Vac")))
        Assert.Equal(30D, CDec(t.Rows(49)("NomVac_Vac")))
        Assert.Equal(15D, CDec(t.Rows(49)("NomVac_Agu")))
        Assert.Equal(25D, CDec(t.Rows(49)("NomVac_Pri")))
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarTabVacAgu)(Sub() m.mnuRepTabAguVac.PerformClick(),
            Sub(f) rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 2)))
        Assert.Equal("cyrTabVacAgu", rpt.ReportName())
        ' The report lists all fifty rows with the seeded clave first.
        Assert.Equal(50, rpt.DataSourceTable.Rows.Count)
        Assert.Equal("01", CStr(rpt.DataSourceTable.Rows(0)("aCve")).Trim())
    End Sub

    ' --- Tabla para aplicación contable ---
    Private Shared Sub CatalogosAplCon()
        ' Removes the clase 912 mappings so each run starts with none under that clase.
        Ejecutar(BDNom, "DELETE FROM NomTac WHERE NomTac_Cla = '912'")
        For Each t As String In {"NomCla", "NomDep"}
            ' Clase and department 912 are inserted only when their count is zero, so reruns add
            ' no duplicates.
            If Escalar(BDNom, "SELECT COUNT(*) FROM " & t & " WHERE " & t & "_Cve = '912'") = 0 Then Insertar(BDNom, t, t & "_Cve", "912", t & "_Des", "PRUEBA " & t)
        Next
        ' Position 81 exists both as an income (clave 0) and as a deduction (clave 1), each with
        ' its own description, so the lookups for each type can be told apart.
        Concepto("0", "81", "SUELDO PRUEBA")
        Concepto("1", "81", "DESCUENTO PRUEBA")
        ' The accounting catalog gets 6100 with two children. 6100 0001 has no subaccount, while
        ' 6100 0002 has one, 6100 0002 0001.
        Ejecutar(BDCnt, "DELETE FROM CntCat WHERE CntCat_Clave LIKE '6100%'")
        For Each c As String() In {New String() {"6100", "GASTOS"}, New String() {"6100 0001", "SUELDOS"}, New String() {"6100 0002", "HONORARIOS"}, New String() {"6100 0002 0001", "ASIMILADOS"}}
            Insertar(BDCnt, "CntCat", "CntCat_Clave", c(0), "CntCat_Nom", c(1))
        Next
    End Sub

    ''' <summary>
    ''' Fills one mapping for clase, department and concept 912/912/81 of type strTip on account
    ''' 6100 cc2. With no third level, Enter is pressed on the empty txtCc3; otherwise cc3 is typed
    ''' and Enter is pressed on txtCc4.
    ''' </summary>
    Private Shared Sub Renglon(f As frmNom_AltaTabAplCon, strTip As String, cc2 As String, Optional cc3 As String = "")
        f.txtCla.Text = "912" : f.txtDep.Text = "912" : f.txtTip.Text = strTip : f.txtCon.Text = "81"
        f.txtCc1.Text = "6100" : f.txtCc2.Text = cc2
        If cc3 = "" Then
            Tecla(f, "txtCc3_KeyDown", f.txtCc3)
        Else
            f.txtCc3.Text = cc3
            Tecla(f, "txtCc4_KeyDown", f.txtCc4)
        End If
    End Sub

    <Fact>
    Public Sub TablaAplicacionContable_NombraLaCuentaDeBDCntGrabaEImprime()
        Dim m As frmNom_MenuPrincipal = Sesion()
        CatalogosAplCon()
        Ventana(Of frmNom_AltaTabAplCon)(Sub() m.mnuAltTabAplCon.PerformClick(),
            Sub(f)
                Renglon(f, "0", "0001")
                ' After Enter, the labels show the clase description, the type 0 concept's
                ' description and the account name read from BDCnt.
                Assert.Equal("PRUEBA NomCla", f.lblDesCla.Text)
                Assert.Equal("SUELDO PRUEBA", f.lblDesCon.Text)
                Assert.Equal("SUELDOS", f.lblDesCnt.Text)
                ' Each mapping is saved with btnGrabar before the next is typed, and both are
                ' saved before Pulsar index 2 closes the window.
                f.btnGrabar.PerformClick()
                Renglon(f, "1", "0002", "0001")
                Assert.Equal("ASIMILADOS", f.lblDesCnt.Text)
                f.btnGrabar.PerformClick()
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Dim t As DataTable = Consulta(BDNom, "SELECT * FROM NomTac WHERE NomTac_Cla = '912' ORDER BY NomTac_Tip")
        Assert.Equal(2, t.Rows.Count)
        ' ORDER BY NomTac_Tip makes row 0 the type 0 mapping. Its position holds concept '81', and
        ' its account holds the two levels joined by a space, '6100 0001'.
        Assert.Equal({"912", "0", "81", "6100 0001"}, {"Dep", "Tip", "Pos", "Cnt"}.Select(Function(c) CStr(t.Rows(0)("NomTac_" & c)).Trim()).ToArray())
        Assert.Equal("6100 0002 0001", CStr(t.Rows(1)("NomTac_Cnt")).Trim())
        ' A mapping whose department and concept no longer exist follows the one above in the report.
        Insertar(BDNom, "NomTac", "NomTac_Cla", "912", "NomTac_Dep", "9Z9", "NomTac_Tip", "1", "NomTac_Pos", "8Z", "NomTac_Cnt", "6100 0001")
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarTabAplCon)(Sub() m.mnuRepTabAplCon.PerformClick(),
            Sub(f) rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 2)))
        Assert.Equal("cyrTabAplCon", rpt.ReportName())
        ' Each mapping is found by clase, department and type; Single fails if the report repeated
        ' one.
        Dim r As DataRow = rpt.DataSourceTable.Select("aCla = '912' AND aTip = '0'").Single()
        Assert.Equal({"PRUEBA NomCla", "PRUEBA NomDep", "SUELDO PRUEBA", "SUELDOS"}, {"aDcla", "aDdep", "aDpos", "aDcnt"}.Select(Function(c) CStr(r(c)).Trim()).ToArray())
        r = rpt.DataSourceTable.Select("aCla = '912' AND aDep = '912' AND aTip = '1'").Single()
        Assert.Equal({"DESCUENTO PRUEBA", "ASIMILADOS"}, {"aDpos", "aDcnt"}.Select(Function(c) CStr(r(c)).Trim()).ToArray())
        ' It shows them blank, not the descriptions of the row above.
        r = rpt.DataSourceTable.Select("aDep = '9Z9'").Single()
        ' For the missing department 9Z9 and position 8Z, the trimmed description columns are
        ' empty strings.
        Assert.Equal({"", ""}, {"aDdep", "aDpos"}.Select(Function(c) CStr(r(c)).Trim()).ToArray())
    End Sub

    <Fact>
    Public Sub TablaAplicacionContable_RechazaCuentaConSubcuentasYMayorInexistente()
        Dim m As frmNom_MenuPrincipal = Sesion()
        CatalogosAplCon()
        Ventana(Of frmNom_AltaTabAplCon)(Sub() m.mnuAltTabAplCon.PerformClick(),
            Sub(f)
                ' 6100 0002 has the subaccount 0001, so Enter on it brings up the last-level
                ' message.
                Renglon(f, "0", "0002")
                Assert.True(Mostrado("Solo se permiten movimientos a último nivel"))
                ' With 6199 as the major account and no such row in CntCat, the missing-account
                ' message is shown.
                f.txtCc1.Text = "" : f.txtCc1.Text = "6199"
                Assert.True(Mostrado("No existe la cuenta de mayor 6199"))
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        ' Neither refused mapping reaches NomTac.
        Assert.Equal(0, Escalar(BDNom, "SELECT COUNT(*) FROM NomTac WHERE NomTac_Cla = '912'"))
    End Sub

    ' --- Conceptos de percepción y deducción ---

    <Fact>
    Public Sub Conceptos_AltaConClaveSatDeLaBusquedaGrabaEImprime()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Position 85 is cleared so the window starts a new concept. cmbTab index 0 is the side
        ' stored with clave '0', as asserted below.
        Ejecutar(BDNom, "DELETE FROM NomCon WHERE NomCon_Pos = '85'")
        Ventana(Of frmNom_AltaConceptos)(Sub() m.mnuAltConIngDed.PerformClick(),
            Sub(f)
                f.cmbTab.SelectedIndex = 0
                f.txtRen.Text = "85"
                f.txtDesc.Text = "BONO PRUEBA"
                ' The SAT search window is driven inside the concept window's modal loop: a name
                ' fragment is typed and Pulsar index 4 runs in it, after which txtCveSat is
                ' checked in the concept window.
                Mientras(Sub() f.ConsultarConceptosSATToolStripMenuItem.PerformClick(), Function(x) TypeOf x Is frmNom_ConsultarConSat AndAlso Cargada(x),
                         Sub(x)
                             Dim c As frmNom_ConsultarConSat = DirectCast(x, frmNom_ConsultarConSat)
                             c.txtNombre.Text = "Fondo de"
                             Pulsar(c.tbaPrincipal, 4)
                         End Sub)
                Assert.Equal("005", f.txtCveSat.Text)
                f.cmbHab.SelectedIndex = 1
                f.btnGrabar.PerformClick()
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomCon WHERE NomCon_Pos = '85'").Rows.Cast(Of DataRow).Single()
        ' Cid is clave and position joined, '0' and '85' giving '085'. Hab holds the combo index
        ' 1, Tip stays 0, and Fac is stored as 1.
        Assert.Equal({"0", "085", "BONO PRUEBA", "005", "1", "0"}, {"Cve", "Cid", "Des", "SatTipPerDed", "Hab", "Tip"}.Select(Function(c) CStr(r("NomCon_" & c)).Trim()).ToArray())
        Assert.Equal(1D, CDec(r("NomCon_Fac")))
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarConceptos)(Sub() m.mnuRepConIngDed.PerformClick(),
            Sub(f)
                f.cmbTab.SelectedIndex = 0
                rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 2))
            End Sub)
        Assert.Equal("cyrConceptos", rpt.ReportName())
        Assert.Equal("PERCEPCIONES", modMsg)
        Assert.Equal("BONO PRUEBA", CStr(rpt.DataSourceTable.Select("aPos = '85'").Single()("aDes")).Trim())
        ' The PERCEPCIONES report holds no rows with clave '1'.
        Assert.Empty(rpt.DataSourceTable.Select("aCve = '1'"))
    End Sub

    <Fact>
    Public Sub Conceptos_PrestamoSinTablaDeFolios_NoSeRegistra_YClaveSatInexistenteSeMarca()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Ejecutar(BDNom, "DELETE FROM NomCon WHERE NomCon_Pos = '85'")
        Ventana(Of frmNom_AltaConceptos)(Sub() m.mnuAltConIngDed.PerformClick(),
            Sub(f)
                ' cmbTab index 1 is the deduction side. cmbTip index 1 with cmbFol index 0 is the
                ' loan-without-folio-table combination that Grabar must refuse.
                f.cmbTab.SelectedIndex = 1
                f.txtRen.Text = "85"
                f.txtDesc.Text = "PRESTAMO PRUEBA"
                ' A SAT clave with no match is flagged through ErrorProv as soon as Text is set,
                ' without Enter.
                f.txtCveSat.Text = "999"
                Assert.Equal("No existe el concepto SAT", f.ErrorProv.GetError(f.txtCveSat))
                f.cmbTip.SelectedIndex = 1
                f.cmbFol.SelectedIndex = 0
                ' lblReg is read before Grabar. An unchanged value afterwards, with the zero count
                ' at the end, shows nothing was recorded.
                Dim strReg As String = f.lblReg.Text
                f.btnGrabar.PerformClick()
                Assert.Contains("tabla de folios", f.ErrorProv.GetError(f.cmbFol))
                Assert.Equal(strReg, f.lblReg.Text)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Assert.Equal(0, Escalar(BDNom, "SELECT COUNT(*) FROM NomCon WHERE NomCon_Pos = '85'"))
    End Sub

    ''' <summary>A concept as the program writes one (codes as combo indexes).</summary>
    Private Shared Sub Concepto(strCve As String, strPos As String, strDes As String)
        ' Deleting first lets each test call this helper without a duplicate-key clash; @p0 and
        ' @p1 carry clave and position.
        Ejecutar(BDNom, "DELETE FROM NomCon WHERE NomCon_Cve = @p0 AND NomCon_Pos = @p1", strCve, strPos)
        ' Cid is clave followed by position, so '1' and '87' give '187'. NomCon_Vec starts as 100
        ' '0' characters, the string that the deduction marks below set by position.
        Dim cols As New List(Of Object) From {"NomCon_Cve", strCve, "NomCon_Pos", strPos, "NomCon_Cid", strCve & strPos, "NomCon_Des", strDes,
                                             "NomCon_Fac", 1D, "NomCon_Vec", New String("0"c, 100), "NomCon_Fol", "00", "NomCon_Dem", "0"}
        ' Each of these combo-coded columns is written as '0'.
        For Each c As String In {"Uni", "Sue", "Hab", "Tip", "Mod", "Ptu", "Ing", "Opc", "Sdi"}
            cols.AddRange({"NomCon_" & c, "0"})
        Next
        Insertar(BDNom, "NomCon", cols.ToArray())
    End Sub

    ''' <summary>Clicks the grid row whose aPos is strPos, as the user does.</summary>
    Private Shared Sub ElegirRenglon(f As Form, grd As DataGrid, strPos As String)
        ' The row index is searched in davCdx, the form's view, comparing trimmed aPos. First
        ' throws when no row has that position.
        Dim dav As DataView = DirectCast(Campo(f, "davCdx"), DataView)
        grd.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(n) CStr(dav(n)("aPos")).Trim() = strPos)
        ' Setting CurrentRowIndex raises no Click, so grdCdx_Click is called the way the user's
        ' click would raise it.
        Llamar(f, "grdCdx_Click", grd, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Under Mono a value set through a DataRowView opens an edit that stays pending, so the adapter would send
    ''' the old value; in .NET it goes to the row at once. This ends those edits, as .NET leaves them.
    ''' </summary>
    Private Shared Sub TerminarEdicion(f As Form)
        ' Deleted rows are passed over, and every other row of the view's table has its pending
        ' edit ended.
        For Each r As DataRow In DirectCast(Campo(f, "davCdx"), DataView).Table.Rows
            If r.RowState <> DataRowState.Deleted Then r.EndEdit()
        Next
    End Sub

    ' --- Asignar DEM ---
    <Fact>
    Public Sub ConceptoDem_AsignaLaCategoriaAlConceptoYLaImprime()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Concepto("0", "86", "HORAS EXTRA PRUEBA")
        Ventana(Of frmNom_AltaConceptoDem)(Sub() m.mnuAltConDem.PerformClick(),
            Sub(f)
                ' Row 86 is picked, then index 4 with Enter on cmbDem assigns the category, which
                ' is stored as two digits, '04'.
                ElegirRenglon(f, f.grdCdx, "86")
                f.cmbDem.SelectedIndex = 4 ' Tiempo extraordinario
                Tecla(f, "cmbDem_KeyDown", f.cmbDem)
                ' Edits are ended before saving so the adapter sends the new category under Mono.
                TerminarEdicion(f)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomCon WHERE NomCon_Pos = '86'").Rows(0)
        Assert.Equal("04", CStr(r("NomCon_Dem")).Trim())
        ' The description is checked too, so the assignment must leave the other columns of the
        ' concept as they were.
        Assert.Equal("HORAS EXTRA PRUEBA", CStr(r("NomCon_Des")).Trim())
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarConceptosDem)(Sub() m.mnuRepConDem.PerformClick(),
            Sub(f) rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 2)))
        Assert.Equal("cyrConceptosDem", rpt.ReportName())
        Dim d As DataRow = rpt.DataSourceTable.Select("aPos = '86'").Single()
        Assert.Equal("Tiempo extraordinario", CStr(d("aDdem")).Trim())
        ' Rows with clave '1' are absent from this report.
        Assert.Empty(rpt.DataSourceTable.Select("aCve = '1'"))
    End Sub

    ' --- Percepciones sujetas a deducción ---
    <Fact>
    Public Sub PercepcionesSujetas_MarcaLaDeduccionEnSuVectorYLaImprime()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Concepto("0", "86", "HORAS EXTRA PRUEBA")
        Concepto("1", "87", "CUOTA PRUEBA")
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_DefIngSujDed)(Sub() m.mnuAltDefIngSujDed.PerformClick(),
            Sub(f)
                ' txtRen picks income concept 86, and the click on deduction 87 marks it against
                ' that income.
                f.txtRen.Text = "86"
                ElegirRenglon(f, f.grdCdx, "87")
                ' The report is printed before saving, so aSta already reads Si for 87 and No for
                ' deduction 91.
                rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 6))
                TerminarEdicion(f)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Dim strVec As String = CStr(Escalar(BDNom, "SELECT NomCon_Vec FROM NomCon WHERE NomCon_Cve = '1' AND NomCon_Pos = '87'"))
        ' Deduction 87's vector gets a '1' at character 86, the income's position: 85 zeros, the 1
        ' and 14 zeros make up the 100 characters.
        Assert.Equal(New String("0"c, 85) & "1" & New String("0"c, 14), strVec)
        Assert.Equal("cyrConceptos", rpt.ReportName())
        Assert.Equal("Si", CStr(rpt.DataSourceTable.Select("aPos = '87'").Single()("aSta")))
        Assert.Equal("No", CStr(rpt.DataSourceTable.Select("aPos = '91'").Single()("aSta")))
        ' A concept that is no income is refused.
        Ventana(Of frmNom_DefIngSujDed)(Sub() m.mnuAltDefIngSujDed.PerformClick(),
            Sub(f)
                ' Position 87 is a deduction, so entering it as the income is refused through
                ' ErrorProv.
                f.txtRen.Text = "87"
                Assert.Equal("No existe el concepto de ingreso", f.ErrorProv.GetError(f.txtRen))
            End Sub)
    End Sub

    <Fact>
    Public Sub PercepcionesSujetas_OtroConceptoTrasMarcar_MarcaElNuevo()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Concepto("0", "85", "BONO PRUEBA")
        Concepto("0", "86", "HORAS EXTRA PRUEBA")
        Concepto("1", "87", "CUOTA PRUEBA")
        Ventana(Of frmNom_DefIngSujDed)(Sub() m.mnuAltDefIngSujDed.PerformClick(),
            Sub(f)
                ' Marks under income 86 first, then switches txtRen to 85 and clicks 87 again.
                f.txtRen.Text = "86"
                ElegirRenglon(f, f.grdCdx, "87")
                f.txtRen.Text = "85"
                ElegirRenglon(f, f.grdCdx, "87")
                TerminarEdicion(f)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        ' Only character 85 holds '1': 84 zeros, the 1 and 15 zeros, with position 86 left at '0'.
        Assert.Equal(New String("0"c, 84) & "1" & New String("0"c, 15), CStr(Escalar(BDNom, "SELECT NomCon_Vec FROM NomCon WHERE NomCon_Cve = '1' AND NomCon_Pos = '87'")))
    End Sub

    ' --- Préstamos y ahorros ---
    Private Shared Sub EmpleadoDePrestamos()
        ' The employee is inserted only when absent, so repeated runs share one row.
        If Escalar(BDNom, "SELECT COUNT(*) FROM NomEmp WHERE NomEmp_Cve = '90012'") = 0 Then
            Insertar(BDNom, "NomEmp", "NomEmp_Cve", "90012", "NomEmp_Nom", "JUAN", "NomEmp_ApePat", "PEREZ", "NomEmp_ApeMat", "LOPEZ", "NomEmp_StaBaj", "0")
        End If
    End Sub

    ''' <summary>
    ''' Reads series strSerie's counter from NomFol row '0001', in the column named NomFol_ plus the
    ''' series; a NULL counter reads as 0.
    ''' </summary>
    Private Shared Function Folio(strSerie As String) As Integer
        Return CInt(Escalar(BDNom, "SELECT COALESCE(NomFol_" & strSerie & ", 0) FROM NomFol WHERE NomFol_Cve = '0001'"))
    End Function

    <Fact>
    Public Sub Prestamo_AltaConFolioDeSuSerieGrabaCxcYCdxYSaleEnElReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        EmpleadoDePrestamos()
        Concepto("1", "88", "PRESTAMO PRUEBA")
        ' Tip '1' and Fol '24' make concept 88 a loan that draws folios from NomFol_24.
        Ejecutar(BDNom, "UPDATE NomCon SET NomCon_Tip = '1', NomCon_Fol = '24' WHERE NomCon_Cve = '1' AND NomCon_Pos = '88'")
        Const intFol As Integer = 1 ' the first of its series on the shipped NomFol row
        ' Clave is the series plus the folio padded to eight digits, so 1 gives '2400000001'.
        Dim strCve As String = "24" & intFol.ToString("00000000")
        Ventana(Of frmNom_AltaPrestamos)(Sub() m.mnuAltPrestamos.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "90012"
                Assert.Equal("JUAN PEREZ LOPEZ", f.lblEmp.Text)
                f.txtCve.Text = "88"
                ' The preview splits that clave over two labels.
                Assert.Equal(strCve, f.lblFol1.Text & f.lblFol2.Text)
                f.dtpFec.Value = New Date(2026, 3, 2)
                f.txtDesc.Text = "PRESTAMO AUTO"
                ' LostFocus handlers are called because setting Text does not raise them: 1200 is
                ' lent, to be paid 100 at a time.
                f.txtImp.Text = "1200" : Llamar(f, "txtImp_LostFocus", f.txtImp, EventArgs.Empty)
                f.txtPag.Text = "100" : Llamar(f, "txtPag_LostFocus", f.txtPag, EventArgs.Empty)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        ' After saving, the series counter equals the folio used.
        Assert.Equal(intFol, Folio("24"))
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomCxc WHERE NomCxc_Cve = @p0", strCve).Rows.Cast(Of DataRow).Single()
        Assert.Equal({"24", "90012", "88", "PRESTAMO AUTO", "1"}, {"Fol", "Emp", "Pos", "Des", "Tip"}.Select(Function(c) CStr(r("NomCxc_" & c)).Trim()).ToArray())
        Assert.Equal({1200D, 100D}, {CDec(r("NomCxc_Imp")), CDec(r("NomCxc_Pag"))})
        Assert.Equal(New Date(2026, 3, 2), CDate(r("NomCxc_Fec")))
        Dim d As DataRow = Consulta(BDNom, "SELECT * FROM NomCdx WHERE NomCdx_Cve = @p0", strCve).Rows.Cast(Of DataRow).Single()
        ' The NomCdx movement has nature '0', with 1200 on the debit side and 0 on the credit
        ' side.
        Assert.Equal({"0", "90012"}, {CStr(d("NomCdx_Nat")), CStr(d("NomCdx_Emp"))})
        Assert.Equal({1200D, 0D}, {CDec(d("NomCdx_Deb")), CDec(d("NomCdx_Hab"))})
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarPrestamos)(Sub() m.mnuRepPrest.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "90012"
                rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 4))
            End Sub)
        Assert.Equal("cyrPrestamosRes", rpt.ReportName())
        Dim p As DataRow = rpt.DataSourceTable.Select("aCve = '" & strCve & "'").Single()
        Assert.Equal({1200D, 0D}, {CDec(p("aDeb")), CDec(p("aHab"))})
        ' The summary report, filtered by txtEmp, holds only that employee's rows.
        Assert.True(rpt.DataSourceTable.Rows.Cast(Of DataRow).All(Function(x) CStr(x("aEmp")) = "90012"))
        ' The detailed report of the folio lookup lists the employee's loans only.
        ImssAnualesTests.Empleado("90013")
        ' A second employee's loan under clave 2499999999 gives the detailed report a row it must
        ' leave out.
        Insertar(BDNom, "NomCxc", "NomCxc_Cve", "2499999999", "NomCxc_Emp", "90013")
        Insertar(BDNom, "NomCdx", "NomCdx_Cve", "2499999999", "NomCdx_Emp", "90013")
        Ventana(Of frmNom_AltaPrestamos)(Sub() m.mnuAltPrestamos.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "90012"
                Mientras(Sub() f.mnuConFol.PerformClick(), Function(x) TypeOf x Is frmNom_ConsultarPrest AndAlso Cargada(x),
                         Sub(x)
                             ' chkRep checked makes Pulsar index 6 yield the detailed report. The
                             ' lookup window is then closed so the loan window's action can go on.
                             DirectCast(x, frmNom_ConsultarPrest).chkRep.Checked = True
                             rpt = Reporte(Sub() Pulsar(DirectCast(x, frmNom_ConsultarPrest).tbaPrincipal, 6))
                             x.Close()
                         End Sub)
            End Sub)
        Assert.Equal("cyrPrestamosDet", rpt.ReportName())
        Assert.Single(rpt.DataSourceTable.Select("aCve = '" & strCve & "'"))
        Assert.True(rpt.DataSourceTable.Rows.Cast(Of DataRow).All(Function(x) CStr(x("aEmp")) = "90012"))
    End Sub

    <Fact>
    Public Sub Prestamo_RechazaConceptoQueNoEsPrestamoYEmpleadoInexistente()
        Dim m As frmNom_MenuPrincipal = Sesion()
        EmpleadoDePrestamos()
        Concepto("1", "89", "CUOTA NO PRESTAMO")
        Ventana(Of frmNom_AltaPrestamos)(Sub() m.mnuAltPrestamos.PerformClick(),
            Sub(f)
                ' An unknown employee is flagged on txtEmp as soon as the text is set.
                f.txtEmp.Text = "90099"
                Assert.Equal("El empleado no existe", f.ErrorProv.GetError(f.txtEmp))
                f.txtEmp.Text = "90012"
                ' Concepto leaves NomCon_Tip at '0', so 89 is not a loan and the amount box stays
                ' disabled.
                f.txtCve.Text = "89"
                Assert.Equal("Debe ser concepto de préstamo...", f.ErrorProv.GetError(f.txtCve))
                Assert.False(f.txtImp.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Ahorro_AltaConFolioGrabaCxpYCd2ElCambioConservaLaFechaYSaleEnElReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        EmpleadoDePrestamos()
        Concepto("1", "90", "AHORRO PRUEBA")
        ' Tip '2' and Fol '25' make concept 90 a saving that draws folios from NomFol_25.
        Ejecutar(BDNom, "UPDATE NomCon SET NomCon_Tip = '2', NomCon_Fol = '25' WHERE NomCon_Cve = '1' AND NomCon_Pos = '90'")
        ' The expected folio is the current counter plus one: a counter of 7 gives clave
        ' '2500000008'.
        Dim intFol As Integer = Folio("25") + 1
        Dim strCve As String = "25" & intFol.ToString("00000000")
        Ventana(Of frmNom_AltaAhorros)(Sub() m.mnuAltAhorros.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "90012"
                f.txtCve.Text = "90"
                Assert.Equal(strCve, f.lblFol1.Text & f.lblFol2.Text)
                f.dtpFec.Value = New Date(2026, 3, 2)
                f.txtImp.Text = "500" : Llamar(f, "txtImp_LostFocus", f.txtImp, EventArgs.Empty)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        Assert.Equal(intFol, Folio("25"))
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomCxp WHERE NomCxp_Cve = @p0", strCve).Rows.Cast(Of DataRow).Single()
        Assert.Equal({"25", "90012", "90", "AHORRO PRUEBA"}, {"Fol", "Emp", "Pos", "Des"}.Select(Function(c) CStr(r("NomCxp_" & c)).Trim()).ToArray())
        Assert.Equal(500D, CDec(r("NomCxp_Imp")))
        Dim d As DataRow = Consulta(BDNom, "SELECT * FROM NomCd2 WHERE NomCd2_Cve = @p0", strCve).Rows.Cast(Of DataRow).Single()
        ' The saving's NomCd2 movement has nature '1', where the loan's NomCdx movement had '0'.
        Assert.Equal("1", CStr(d("NomCd2_Nat")))
        ' The saving picked from its folio list: a new amount keeps its date.
        Ventana(Of frmNom_AltaAhorros)(Sub() m.mnuAltAhorros.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "90012"
                Mientras(Sub() f.mnuConReg.PerformClick(), Function(x) TypeOf x Is frmNom_ConsultarAhorros AndAlso Cargada(x),
                         Sub(x)
                             ' Elegir selects the saving's row by aCve, and the double-click
                             ' handler hands it back to the alta window, whose amount is then
                             ' changed.
                             ImssAnualesTests.Elegir(DirectCast(x, frmNom_ConsultarAhorros).grdCdx, "aCve", strCve)
                             Llamar(x, "grdCdx_DoubleClick", x, EventArgs.Empty)
                         End Sub)
                f.txtImp.Text = "700" : Llamar(f, "txtImp_LostFocus", f.txtImp, EventArgs.Empty)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        ' Both the NomCxp row and its NomCd2 movement keep the date of the first capture, though
        ' the amount became 700.
        Assert.Equal({New Date(2026, 3, 2), New Date(2026, 3, 2)}, {CDate(Escalar(BDNom, "SELECT NomCxp_Fec FROM NomCxp WHERE NomCxp_Cve = @p0", strCve)),
                                                                   CDate(Escalar(BDNom, "SELECT NomCd2_Fec FROM NomCd2 WHERE NomCd2_Cve = @p0", strCve))})
        Assert.Equal(700D, CDec(Escalar(BDNom, "SELECT NomCxp_Imp FROM NomCxp WHERE NomCxp_Cve = @p0", strCve)))
        Dim rpt As ReportDocument = Nothing
        Ventana(Of frmNom_ConsultarAhorros)(Sub() m.mnuRepAho.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "90012"
                rpt = Reporte(Sub() Pulsar(f.tbaPrincipal, 4))
            End Sub)
        Assert.Equal("cyrAhorrosRes", rpt.ReportName())
        Assert.Single(rpt.DataSourceTable.Select("aCve = '" & strCve & "'"))
        ' A folio taken elsewhere between the preview and Grabar: the saving is stored under the folio it is given.
        intFol = Folio("25") + 2
        strCve = "25" & intFol.ToString("00000000")
        Ventana(Of frmNom_AltaAhorros)(Sub() m.mnuAltAhorros.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "90012"
                f.txtCve.Text = "90"
                ' Runs after txtCve has shown the preview, so the previewed folio is already taken
                ' when Grabar runs.
                Ejecutar(BDNom, "UPDATE NomFol SET NomFol_25 = NomFol_25 + 1 WHERE NomFol_Cve = '0001'")
                f.txtImp.Text = "300" : Llamar(f, "txtImp_LostFocus", f.txtImp, EventArgs.Empty)
                Pulsar(f.tbaPrincipal, 2)
            End Sub)
        ' NomCxp_Num and NomCd2_Num both hold the folio padded to eight digits, the next free one
        ' rather than the previewed one.
        Assert.Equal({intFol.ToString("00000000"), intFol.ToString("00000000")}, {CStr(Escalar(BDNom, "SELECT NomCxp_Num FROM NomCxp WHERE NomCxp_Cve = @p0", strCve)).Trim,
                                                                              CStr(Escalar(BDNom, "SELECT NomCd2_Num FROM NomCd2 WHERE NomCd2_Cve = @p0", strCve)).Trim})
    End Sub

End Class
