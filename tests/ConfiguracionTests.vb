Imports System.IO
Imports System.Reflection
Imports Xunit
Imports WelveTor

''' <summary>
''' Exercises the payroll program's parameter, period, folio, mail, security-log, custom-report,
''' company-data and annual-close screens by opening each through a menu item or toolbar button of a
''' new session, filling controls and pressing buttons, then checking the resulting database rows,
''' session globals and log entries. Dentro polls the open forms on a UI timer so it can act inside
''' a modal window while the call that opened it is still blocked; AbrirDatGrl builds on it. Replies
''' queued in Respuestas answer the prompts an action raises, in order. Most tests that change
''' shared rows or globals save them first and write them back afterwards, then start a new session
''' so later tests see the restored values.
''' </summary>
Public Class ConfiguracionTests

    ''' <summary>
    ''' Counts log rows whose action text contains texto anywhere. texto may carry its own LIKE
    ''' wildcards: "Modificación: Parámetros , %ExhEmp1" becomes "%Modificación: Parámetros ,
    ''' %ExhEmp1%", which matches any text between the comma and ExhEmp1.
    ''' </summary>
    Private Shared Function Bitacora(texto As String) As Integer
        Return CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomSeguridad WHERE NomSeguridad_Act LIKE @p0", "%" & texto & "%"))
    End Function

    ''' <summary>
    ''' On the UI thread (inside an Abrir action, or through EnUi): fires disparar and runs accion on the modal
    ''' window T it opens (not one left open before), once lista says it is ready (Abrir acts as soon as it shows,
    ''' even while its Load waits on a message box).
    ''' </summary>
    Friend Shared Function Dentro(Of T As Form)(disparar As Action, Optional accion As Action(Of T) = Nothing, Optional lista As Func(Of T, Boolean) = Nothing) As T
        Dim hallado As T = Nothing
        Dim fallo As Exception = Nothing
        ' Forms already open are recorded so that a T left open earlier, or the window the caller
        ' is running inside, is never picked.
        Dim antes As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        ' A Windows Forms timer ticks on the UI thread, including inside the nested message loop
        ' that ShowDialog runs. The handler can therefore reach the modal window while disparar is
        ' still blocked in it.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso Not antes.Contains(x))
                                 ' Waits for another tick while there is no new visible T or lista
                                 ' rejects it. The hallado check keeps a second tick from acting
                                 ' on a window already handled.
                                 If f Is Nothing OrElse hallado IsNot Nothing OrElse (lista IsNot Nothing AndAlso Not lista(f)) Then Return
                                 hallado = f
                                 ' Stopped before accion runs, because accion may open nested
                                 ' dialogs whose message loops would keep delivering ticks.
                                 tmr.Stop()
                                 ' An exception from accion is held rather than thrown here, so
                                 ' the window is still closed below and disparar can return. If it
                                 ' were thrown, the modal loop would stay open and the test would
                                 ' hang.
                                 Try
                                     If accion IsNot Nothing Then accion(f)
                                 Catch ex As Exception
                                     fallo = ex
                                 End Try
                                 ' Closing ends ShowDialog, so control returns from disparar.
                                 ' accion may already have closed or disposed the form, e.g. by
                                 ' pressing a save button.
                                 If Not f.IsDisposed Then f.Close()
                             End Sub
        tmr.Start()
        disparar()
        ' Stops the timer when no window appeared, e.g. when a queued No reply cancelled the
        ' action, so it cannot take a window opened later.
        tmr.Stop()
        ' ShowDialog leaves disposal to the caller. The returned form is therefore already
        ' disposed, and callers can test it for Nothing but should not use its controls.
        If hallado IsNot Nothing Then hallado.Dispose()
        ' Rethrown on the caller's side with the original as the inner exception, so an assertion
        ' that fails inside accion fails the test. The method returns Nothing when no T appeared.
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message, fallo)
        Return hallado
    End Function

    ''' <summary>Abrir, then disposes the window, which ShowDialog leaves to the finalizer (where Mono's GDI+ can fail).</summary>
    Private Shared Function AbrirYLiberar(Of T As Form)(disparar As Action, Optional accion As Action(Of T) = Nothing) As T
        Dim f As T = Abrir(Of T)(disparar, accion)
        ' Disposal is sent through EnUi to the UI thread that owns the window.
        If f IsNot Nothing Then EnUi(Sub() f.Dispose())
        Return f
    End Function

    ''' <summary>
    ''' Runs an external program to completion and throws with its standard error text when the exit
    ''' code is not zero. Each argument is wrapped in double quotes so a path with spaces stays one
    ''' argument.
    ''' </summary>
    Friend Shared Sub Correr(programa As String, ParamArray args() As String)
        Dim psi As New ProcessStartInfo(programa, String.Join(" ", args.Select(Function(a) """" & a & """"))) With {.UseShellExecute = False, .RedirectStandardError = True}
        Using p As Process = Process.Start(psi)
            ' Standard error is read to the end before waiting. Waiting first could block forever
            ' once the child fills the pipe buffer.
            Dim strErr As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception(programa & ": " & strErr)
        End Using
    End Sub

    ''' <summary>Writes a saved row of NomPrm back, column by column.</summary>
    Private Shared Sub RestaurarPrm(fila As DataRow)
        ' The first column of the saved row is skipped, and the rest are bound by position. For
        ' saved columns A, B, C it builds "UPDATE NomPrm SET B = @p0, C = @p1 WHERE NomPrm_Cve =
        ' '0001'" with the two saved values.
        Dim cols As List(Of DataColumn) = fila.Table.Columns.Cast(Of DataColumn)().Skip(1).ToList()
        Ejecutar(BDNom, "UPDATE NomPrm SET " & String.Join(", ", cols.Select(Function(c, i) c.ColumnName & " = @p" & i)) & " WHERE NomPrm_Cve = '0001'",
                 cols.Select(Function(c) fila(c)).ToArray())
    End Sub

    Private Shared Sub AbrirDatGrl(disparar As Action, accion As Action(Of frmNom_ManDatGrl2))
        ' bLoad is a private instance field read by reflection; the ready test below waits until
        ' it reads False.
        Dim campo As FieldInfo = GetType(frmNom_ManDatGrl2).GetField("bLoad", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Exceptions recorded before this call are ignored; only those added while the form opens
        ' count.
        Dim intExc As Integer = Excepciones.Count
        ' Dentro runs inside EnUi, as its summary requires, and Assert.NotNull fails the test when
        ' the window never opened.
        EnUi(Sub() Assert.NotNull(Dentro(Of frmNom_ManDatGrl2)(disparar, Sub(f)
                                                      ' If loading recorded an exception, the window
                                                      ' counts as ready anyway and that exception is
                                                      ' thrown inside accion. Dentro then closes the
                                                      ' window and fails the test with it, instead of
                                                      ' waiting on bLoad with no end.
                                                      If Excepciones.Count > intExc Then Throw Excepciones.Last()
                                                      accion(f)
                                                  End Sub, Function(f) Not CBool(campo.GetValue(f)) OrElse Excepciones.Count > intExc)))
    End Sub

    Private Shared Sub Invocar(objeto As Object, metodo As String)
        ' Calls a private instance method with the object itself as sender and EventArgs.Empty,
        ' the signature of a Windows Forms event handler. It is used to run a handler such as a
        ' grid's Click directly.
        objeto.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objeto, {objeto, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Parametros_Grabar_EscribeNomPrmYElMenuReleeLosValores()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The whole parameter row is saved first so the Finally block can write every column back.
        Dim ant As DataRow = Consulta(BDNom, "SELECT * FROM NomPrm WHERE NomPrm_Cve = '0001'").Rows(0)
        Try
            ' Known values let the test check that the form shows them formatted and saves them
            ' unchanged.
            Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_SueInc = 2500, NomPrm_SueFac = 1.1 WHERE NomPrm_Cve = '0001'")
            Dim strInc As String = Nothing, strFac As String = Nothing
            AbrirYLiberar(Of frmNom_ManParametros)(Sub() m.mnuManPar.PerformClick(),
                                           Sub(f)
                                               strInc = f.txtSueInc.Text : strFac = f.txtSueFac.Text
                                               f.txtCntAgu.Text = "20"
                                               f.txtPri.Text = "30"
                                               f.chkNomEmp.Checked = True
                                               ' Toolbar button 2 saves. The checked box should
                                               ' become a leading "1" in NomPrm_VecNom.
                                               Pulsar(f.tbaPrincipal, 2)
                                           End Sub)
            Dim t As DataRow = Consulta(BDNom, "SELECT NomPrm_Agu, NomPrm_Pri, NomPrm_VecNom FROM NomPrm WHERE NomPrm_Cve = '0001'").Rows(0)
            Assert.Equal(20D, CDec(t(0)))
            Assert.Equal(30D, CDec(t(1)))
            Assert.Equal("1", CStr(t(2)).Substring(0, 1))
            ' The stored salary-table increment and factor are shown and saved back unchanged.
            Assert.Equal({"2,500.00", "1.1000"}, {strInc, strFac})
            Assert.Equal(1.1D, CDec(Escalar(BDNom, "SELECT NomPrm_SueFac FROM NomPrm WHERE NomPrm_Cve = '0001'")))
            Assert.Equal(2500D, CDec(Escalar(BDNom, "SELECT NomPrm_SueInc FROM NomPrm WHERE NomPrm_Cve = '0001'")))
            ' Clearing the globals and starting a new session proves the values are read from
            ' NomPrm again, not left in memory by the form.
            mdecAgu = 0 : mdecPri = 0 : modVecNom = ""
            Sesion()
            Assert.Equal(20D, mdecAgu)
            Assert.Equal(30D, mdecPri)
            Assert.Equal("1", Mid(modVecNom, 1, 1))
            Assert.True(Bitacora("Modificación: Parámetros , %ExhEmp1") > 0)
        Finally
            RestaurarPrm(ant)
            ' A new session reloads the restored row so later tests start from the original
            ' parameters.
            Sesion()
        End Try
    End Sub

    <Fact>
    Public Sub Parametros_DiasMaximosDeIncapacidad_SeTecleanTrasBorrarlos()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim strTexto As String = Nothing
        AbrirYLiberar(Of frmNom_ManParametros)(Sub() m.mnuManPar.PerformClick(),
                                       Sub(f)
                                           ' Clearing with SelectAll and then assigning
                                           ' SelectedText twice types "1" and "5" the way a user
                                           ' would. The box must keep both characters, giving
                                           ' "15", rather than replace or drop the second one.
                                           f.txtDiasMaxIncap.SelectAll() : f.txtDiasMaxIncap.SelectedText = ""
                                           f.txtDiasMaxIncap.SelectedText = "1" : f.txtDiasMaxIncap.SelectedText = "5"
                                           strTexto = f.txtDiasMaxIncap.Text
                                       End Sub)
        Assert.Equal("15", strTexto)
    End Sub

    <Fact>
    Public Sub Parametros_ConceptosEspeciales_GrabaElPremio_YRechazaUnConceptoInexistente()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The first special-concept row by key is taken as the one grid row 0 loads. Its three
        ' columns are saved for the Finally block.
        Dim fila As DataRow = Consulta(BDNom, "SELECT NomEsp_Cve, NomEsp_Premio, NomEsp_VecPos FROM NomEsp ORDER BY NomEsp_Cve").Rows(0)
        Try
            ' The concepts window is opened from inside the parameters window's action, which
            ' already runs on the UI thread, so Dentro can be called directly.
            AbrirYLiberar(Of frmNom_ManParametros)(Sub() m.mnuManPar.PerformClick(),
                Sub(p) Dentro(Of frmNom_ConceptosEsp)(Sub() Pulsar(p.tbaPrincipal, 4),
                    Sub(f)
                        f.grdCdx.CurrentRowIndex = 0
                        ' The grid's Click handler is run directly so the selected row is loaded
                        ' into the text boxes.
                        Invocar(f, "grdCdx_Click")
                        ' Z9 is not an existing concept, so saving with toolbar button 4 must
                        ' leave the stored premium unchanged, as the next assertion checks.
                        f.txtC1.Text = "Z9"
                        f.txtPre.Text = "150.00"
                        Pulsar(f.tbaPrincipal, 4)
                        Assert.Equal(CDec(fila(1)), CDec(Escalar(BDNom, "SELECT NomEsp_Premio FROM NomEsp WHERE NomEsp_Cve = @p0", fila(0))))
                        ' With only the first concept set to 91 and the others blank, the saved
                        ' vector is expected to begin with 91 and hold zeros after it.
                        f.txtC1.Text = "91" : f.txtC2.Text = "" : f.txtC3.Text = "" : f.txtC4.Text = ""
                        Pulsar(f.tbaPrincipal, 4)
                    End Sub))
            Assert.Equal(150D, CDec(Escalar(BDNom, "SELECT NomEsp_Premio FROM NomEsp WHERE NomEsp_Cve = @p0", fila(0))))
            Assert.Equal("9100000000", CStr(Escalar(BDNom, "SELECT NomEsp_VecPos FROM NomEsp WHERE NomEsp_Cve = @p0", fila(0))).Trim)
        Finally
            ' Puts back the premium and vector of the edited row from the saved copy.
            Ejecutar(BDNom, "UPDATE NomEsp SET NomEsp_Premio = @p1, NomEsp_VecPos = @p2 WHERE NomEsp_Cve = @p0", fila(0), fila(1), fila(2))
        End Try
    End Sub

    <Fact>
    Public Sub Parametros_CatalogosSat_SeRecarganDeSusArchivos()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' dir holds the catalogue files in the source tree; instalado is the copy under Trabajo\pf
        ' that the program reads.
        Dim dir As String = Path.Combine(Raiz, "WelveTor", "db", "ActualizarCatalogosSat")
        ' Each catalogue table is copied whole so the Finally block can rebuild it.
        Dim copias As New Dictionary(Of String, DataTable)
        For Each tabla As String In {"NomSatPer", "NomSatDed", "NomSatBan"}
            copias(tabla) = Consulta(BDNom, "SELECT * FROM " & tabla)
        Next
        Dim instalado As String = Path.Combine(Trabajo, "pf", modPathDirSie.TrimStart("\"c), "Nomina", "CatSat", "c_TipoPercepcion.csv")
        Try
            ' A key with surrounding spaces is read trimmed, and a blank one is skipped.
            File.WriteAllText(instalado, File.ReadAllText(Path.Combine(dir, "c_TipoPercepcion.csv")).Replace(vbLf & "001,", vbLf & " 001 ,") & "   ,Sin clave" & vbLf)
            ' The name of 001 is changed and the bank table emptied, so the checks below can only
            ' pass if the reload rewrote them.
            Ejecutar(BDNom, "UPDATE NomSatPer SET NomSatPer_Nom = 'X' WHERE NomSatPer_Cve = '001'")
            Ejecutar(BDNom, "DELETE FROM NomSatBan")
            ' Three replies for the prompts of button 12 and of the bank-table build, consumed in
            ' that order.
            Respuestas.Enqueue("Yes") : Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
            AbrirYLiberar(Of frmNom_ManParametros)(Sub() m.mnuManPar.PerformClick(),
                                           Sub(f)
                                               Pulsar(f.tbaPrincipal, 12)
                                               ' Entry 7 of cmbTabla with btnCrearTabla rebuilds
                                               ' the bank table, which the message checked below
                                               ' reports.
                                               f.cmbTabla.SelectedIndex = 7
                                               f.btnCrearTabla.PerformClick()
                                           End Sub)
            ' Button 12 reads every line after the heading of the shipped files (Entorno installs them).
            Assert.Equal(File.ReadAllLines(Path.Combine(dir, "c_TipoPercepcion.csv")).Length - 1, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomSatPer")))
            Assert.Equal(File.ReadAllLines(Path.Combine(dir, "c_TipoDeduccion.csv")).Length - 1, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomSatDed")))
            Assert.Equal("Sueldos Salarios Rayas y Jornales", CStr(Escalar(BDNom, "SELECT NomSatPer_Nom FROM NomSatPer WHERE NomSatPer_Cve = '001'")).Trim)
            ' The bank table is back to the row count it had before it was emptied.
            Assert.Equal(copias("NomSatBan").Rows.Count, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomSatBan")))
            Assert.True(Mostrado("Tabla Bancos actualizada."))
        Finally
            ' The shipped file is copied back over the edited one. Each saved table is then
            ' emptied and refilled row by row, with Insertar receiving alternating column names
            ' and values.
            File.Copy(Path.Combine(dir, "c_TipoPercepcion.csv"), instalado, True)
            For Each par In copias
                Ejecutar(BDNom, "DELETE FROM " & par.Key)
                For Each r As DataRow In par.Value.Rows
                    Dim args As New List(Of Object)
                    For Each c As DataColumn In par.Value.Columns
                        args.Add(c.ColumnName) : args.Add(r(c))
                    Next
                    Insertar(BDNom, par.Key, args.ToArray())
                Next
            Next
        End Try
    End Sub

    <Fact>
    Public Sub Parametros_CatalogosSat_RegimenFiscalYLuegoActualizarCatalogos()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim dir As String = Path.Combine(Raiz, "WelveTor", "db", "ActualizarCatalogosSat")
        ' The replies are consumed in order, first by the prompts of the regime-table build and
        ' then by those of button 12.
        Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK") : Respuestas.Enqueue("Yes")
        AbrirYLiberar(Of frmNom_ManParametros)(Sub() m.mnuManPar.PerformClick(),
                                       Sub(f)
                                           ' Entry 3 of cmbTabla builds NomSatRegFis, checked
                                           ' below through key 601.
                                           f.cmbTabla.SelectedIndex = 3
                                           f.btnCrearTabla.PerformClick()
                                           Pulsar(f.tbaPrincipal, 12)
                                       End Sub)
        ' The persona física column goes to its own field; button 12 still reads under Program Files.
        Assert.Equal("No", CStr(Escalar(BDNom, "SELECT NomSatRegFis_Pf FROM NomSatRegFis WHERE NomSatRegFis_Cve = '601'")).Trim)
        Assert.Equal(File.ReadAllLines(Path.Combine(dir, "c_TipoDeduccion.csv")).Length - 1, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomSatDed")))
    End Sub

    <Fact>
    Public Sub Parametros_AbreAuditoriaSatEIsptAFavorSoloAlConfirmar()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' frmNom_ModificarIsptFavor lists the active employees (vwEmp): one of this test's own.
        For Each par As String() In {({"NomCiu", "NomCiu_Cve"}), ({"NomPue", "NomPue_Cve"}), ({"NomDep", "NomDep_Cve"}), ({"NomGpo", "NomGpo_Cve"}), ({"NomCla", "NomCla_Cve"})}
            If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM " & par(0) & " WHERE " & par(1) & " = '910'")) = 0 Then Insertar(BDNom, par(0), par(1), "910")
        Next
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomEmp WHERE NomEmp_Cve = '91002'")) = 0 Then
            Insertar(BDNom, "NomEmp", "NomEmp_Cve", "91002", "NomEmp_Nom", "EMPLEADO DIEZ", "NomEmp_Ciu", "910", "NomEmp_Pue", "910", "NomEmp_Dep", "910",
                     "NomEmp_Gpo", "910", "NomEmp_ClaCon", "910", "NomEmp_StaBaj", "0")
        End If
        AbrirYLiberar(Of frmNom_ManParametros)(Sub() m.mnuManPar.PerformClick(),
                                       Sub(p)
                                           ' A No reply cancels button 10, so no ISPT window
                                           ' opens, and Dentro returns Nothing after stopping its
                                           ' timer.
                                           Respuestas.Enqueue("No")
                                           Assert.Null(Dentro(Of frmNom_ModificarIsptFavor)(Sub() Pulsar(p.tbaPrincipal, 10)))
                                           Respuestas.Enqueue("Yes")
                                           ' With a Yes reply, toolbar button 8 opens the SAT
                                           ' audit window.
                                           Assert.NotNull(Dentro(Of frmNom_AuditoriaSat)(Sub() Pulsar(p.tbaPrincipal, 8)))
                                           Respuestas.Enqueue("Yes")
                                           Assert.NotNull(Dentro(Of frmNom_ModificarIsptFavor)(Sub() Pulsar(p.tbaPrincipal, 10)))
                                       End Sub)
    End Sub

    <Fact>
    Public Sub Periodo_DesdeMenuYBarra_GrabaElMesYRecalculaNombreYUltimoDia()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim strAnt As String = CStr(Escalar(BDNom, "SELECT NomPrm_Per FROM NomPrm WHERE NomPrm_Cve = '0001'"))
        Try
            ' Starting from month 3 checks that the form shows the stored month when it opens.
            Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Per = '3' WHERE NomPrm_Cve = '0001'")
            AbrirYLiberar(Of frmNom_ManPeriodo)(Sub() m.mnuManPer.PerformClick(),
                                        Sub(f)
                                            Assert.Equal(3D, f.nupMes.Value)
                                            f.nupMes.Value = 2
                                            Pulsar(f.tbaPrincipal, 2)
                                        End Sub)
            Assert.Equal("2", CStr(Escalar(BDNom, "SELECT NomPrm_Per FROM NomPrm WHERE NomPrm_Cve = '0001'")).Trim)
            ' Saving also updates the session: the month code padded to two digits, the month name
            ' on the main menu and the month's last day, 28 for February.
            Assert.Equal("02", modMesOpe)
            Assert.Equal("Febrero", m.lblNomMes.Text)
            Assert.Equal(28, CInt(modDia))
            Assert.True(Bitacora("Modificación: a período 02") > 0)
            ' The same form opened from main toolbar button 4 must save the same way; November
            ' gives 30.
            AbrirYLiberar(Of frmNom_ManPeriodo)(Sub() Pulsar(m.tbaPrincipal, 4),
                                        Sub(f)
                                            f.nupMes.Value = 11
                                            Pulsar(f.tbaPrincipal, 2)
                                        End Sub)
            Assert.Equal("11", CStr(Escalar(BDNom, "SELECT NomPrm_Per FROM NomPrm WHERE NomPrm_Cve = '0001'")).Trim)
            Assert.Equal("Noviembre", m.lblNomMes.Text)
            Assert.Equal(30, CInt(modDia))
        Finally
            ' A Nothing read from the row is written back as an empty string.
            Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Per = @p0 WHERE NomPrm_Cve = '0001'", If(strAnt, ""))
        End Try
    End Sub

    <Fact>
    Public Sub Folios_Grabar_CambiaSoloElFolioEditado()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Folio 08 is read to prove that saving 07 leaves the other folios alone, and the log
        ' count to prove that exactly one entry is added.
        Dim intAnt As Object = Escalar(BDNom, "SELECT NomFol_07 FROM NomFol WHERE NomFol_Cve = '0001'")
        Dim intOtro As Object = Escalar(BDNom, "SELECT NomFol_08 FROM NomFol WHERE NomFol_Cve = '0001'")
        Dim intLog As Integer = Bitacora("Modificación: Parámetros")
        Try
            AbrirYLiberar(Of frmNom_ManFolios)(Sub() m.mnuManFolios.PerformClick(),
                                       Sub(f)
                                           ' A folio the update rejects keeps the form open and logs nothing.
                                           f.txtFol07.Text = "43x1"
                                           Pulsar(f.tbaPrincipal, 2)
                                           ' DialogResult None means the form did not close on the
                                           ' rejected value.
                                           Assert.Equal(DialogResult.None, f.DialogResult)
                                           f.txtFol07.Text = "4321"
                                           Pulsar(f.tbaPrincipal, 2)
                                       End Sub)
            Assert.Equal(4321, CInt(Escalar(BDNom, "SELECT NomFol_07 FROM NomFol WHERE NomFol_Cve = '0001'")))
            Assert.Equal(intOtro, Escalar(BDNom, "SELECT NomFol_08 FROM NomFol WHERE NomFol_Cve = '0001'"))
            ' One more entry in total shows that the rejected attempt logged nothing.
            Assert.Equal(intLog + 1, Bitacora("Modificación: Parámetros"))
        Finally
            Ejecutar(BDNom, "UPDATE NomFol SET NomFol_07 = @p0 WHERE NomFol_Cve = '0001'", intAnt)
        End Try
    End Sub

    <Fact>
    Public Sub ServidorSmtp_Grabar_LoLeeElArranque_YSinServidorNoGraba()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim ant As DataRow = Consulta(BDNom, "SELECT * FROM NomPrm WHERE NomPrm_Cve = '0001'").Rows(0)
        AbrirYLiberar(Of frmNom_ManEmail)(Sub() m.mnuManAltSvrSmtp.PerformClick(),
                                  Sub(f)
                                      f.txtSvr.Text = ""
                                      f.txtDe.Text = "nadie@prueba.mx"
                                      ' With no server, toolbar button 1 must neither save nor
                                      ' close the form.
                                      Pulsar(f.tbaPrincipal, 1)
                                      Assert.False(f.IsDisposed)
                                      f.txtSvr.Text = "smtp.prueba.mx"
                                      f.txtPto.Text = "465"
                                      f.chkSeg.Checked = True
                                      f.txtDe.Text = "nomina@prueba.mx"
                                      f.txtAsu.Text = "Recibo"
                                      Pulsar(f.tbaPrincipal, 1)
                                  End Sub)
        Dim t As DataTable = Consulta(BDNom, "SELECT NomPrm_SvrSmtp, NomPrm_PtoSmtp, NomPrm_SegSmtp, NomPrm_DeEmi FROM NomPrm WHERE NomPrm_Cve = '0001'")
        ' The checked security box is stored as "1"; each value is trimmed before comparing.
        Assert.Equal({"smtp.prueba.mx", "465", "1", "nomina@prueba.mx"}, t.Rows(0).ItemArray.Select(Function(v) CStr(v).Trim).ToArray())
        ' Clearing the globals before a new session shows that startup reads them from NomPrm. The
        ' subject is checked only through the globals.
        mSvrSmtp = "" : mPtoSmtp = "" : mDeEmi = "" : mAsuEmi = ""
        Sesion()
        Assert.Equal({"smtp.prueba.mx", "465", "1", "nomina@prueba.mx", "Recibo"}, {mSvrSmtp, mPtoSmtp, mSegSmtp, mDeEmi, mAsuEmi})
        ' The saved parameter row is written back, and a new session reloads it.
        RestaurarPrm(ant)
        Sesion()
    End Sub

    <Fact>
    Public Sub Seguridad_ConsultarFiltraPorTipoYNombre_YBorrarHastaLaFecha()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' One entry 400 days old and two recent ones for another name; their dates decide which
        ' entry the deletion below removes.
        Insertar(BDNom, "NomSeguridad", "NomSeguridad_Fec", Date.Today.AddDays(-400), "NomSeguridad_Usu", "U10", "NomSeguridad_Nom", "VIEJO DIEZ", "NomSeguridad_Tip", "B", "NomSeguridad_Act", "Baja: prueba diez vieja")
        Insertar(BDNom, "NomSeguridad", "NomSeguridad_Fec", Date.Today.AddDays(-2), "NomSeguridad_Usu", "U10", "NomSeguridad_Nom", "USUARIO DIEZ", "NomSeguridad_Tip", "A", "NomSeguridad_Act", "Alta: prueba diez")
        Insertar(BDNom, "NomSeguridad", "NomSeguridad_Fec", Date.Today.AddDays(-1), "NomSeguridad_Usu", "U10", "NomSeguridad_Nom", "USUARIO DIEZ", "NomSeguridad_Tip", "M", "NomSeguridad_Act", "Modificación: prueba diez")
        AbrirYLiberar(Of frmNom_ConsultarSeguridad)(Sub() m.mnuConSeg.PerformClick(),
                                            Sub(f)
                                                f.txtNombre.Text = "USUARIO DIEZ"
                                                ' Filtering by name alone counts the two recent
                                                ' entries; choosing type entry 3 narrows it to one.
                                                Assert.Equal("2", f.lblReg.Text)
                                                f.cmbTip.SelectedIndex = 3
                                                Assert.Equal("1", f.lblReg.Text)
                                                ' Moving the start date back 500 days brings the old
                                                ' entry into range. With the name VIEJO and type
                                                ' entry 0, it is the only match after toolbar button
                                                ' 1.
                                                f.dtpIni.Value = Date.Today.AddDays(-500)
                                                f.txtNombre.Text = "VIEJO"
                                                f.cmbTip.SelectedIndex = 0
                                                Pulsar(f.tbaPrincipal, 1)
                                                Assert.Equal("1", f.lblReg.Text)
                                            End Sub)
        Respuestas.Enqueue("Yes")
        AbrirYLiberar(Of frmNom_BorrarSeguridad)(Sub() m.mnuBorSeg.PerformClick(),
                                         Sub(f)
                                             ' The cut-off, 300 days back, lies between the old
                                             ' entry and the recent ones.
                                             f.dtpFec.Value = Date.Today.AddDays(-300)
                                             Assert.True(CInt(f.lblReg.Text) >= 1)
                                             Pulsar(f.tbaPrincipal, 1)
                                             Assert.Equal("0", f.lblReg.Text)
                                         End Sub)
        Assert.Equal(0, Bitacora("prueba diez vieja"))
        ' "prueba diez" also matches the deleted "prueba diez vieja", so a count of 2 means only
        ' the old entry went and both recent ones stayed.
        Assert.Equal(2, Bitacora("prueba diez"))
        Assert.True(Bitacora("Baja: Bitácora de seguridad hasta el") > 0)
    End Sub

    <Fact>
    Public Sub AcercaDe_DesdeMenuYBarra_MuestraLicenciaYBase()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Both routes must open the window; the menu route must also show the licence and the
        ' database name in lblInf.
        Assert.NotNull(Abrir(Of frmNom_AcercaDe)(Sub() m.mnuAcercaDe.PerformClick(),
                                        Sub(f)
                                            Assert.Contains(Licencia, f.lblInf.Text)
                                            Assert.Contains(BDNom, f.lblInf.Text)
                                        End Sub))
        ' Toolbar button 14 opens the same window.
        Assert.NotNull(AbrirYLiberar(Of frmNom_AcercaDe)(Sub() Pulsar(m.tbaPrincipal, 14)))
    End Sub

    <Fact>
    Public Sub ReportePersonalizado_AltaModificaYBorra()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Removing key 910 first makes the first save an insert.
        Ejecutar(BDNom, "DELETE FROM NomRep WHERE NomRep_Cve = '910'")
        AbrirYLiberar(Of frmNom_AltaRepPer)(Sub() m.mnuAltRepPer.PerformClick(),
                                    Sub(f)
                                        f.txtCve.Text = "910"
                                        f.txtDesc.Text = "EMPLEADOS POR BANCO"
                                        Pulsar(f.tbaPrincipal, 1)
                                    End Sub)
        Assert.Equal("EMPLEADOS POR BANCO", CStr(Escalar(BDNom, "SELECT NomRep_Des FROM NomRep WHERE NomRep_Cve = '910'")).Trim)
        Respuestas.Enqueue("Yes")
        AbrirYLiberar(Of frmNom_AltaRepPer)(Sub() m.mnuAltRepPer.PerformClick(),
                                    Sub(f)
                                        f.txtCve.Text = "910"
                                        ' Typing an existing key loads its description. Toolbar
                                        ' button 5, confirmed by the queued Yes, then deletes the
                                        ' row.
                                        Assert.Equal("EMPLEADOS POR BANCO", f.txtDesc.Text)
                                        Pulsar(f.tbaPrincipal, 5)
                                    End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomRep WHERE NomRep_Cve = '910'")))
        ' The insert's log entry remains after the row is deleted.
        Assert.True(Bitacora("Alta: Reporte personalizado, 910") > 0)
    End Sub

    <Fact>
    Public Sub ReportePersonalizado_ElReporteLlevaLosReportesAlVisor()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Ejecutar(BDNom, "DELETE FROM NomRep WHERE NomRep_Cve = '911'")
        Insertar(BDNom, "NomRep", "NomRep_Cve", "911", "NomRep_Des", "EMPLEADOS POR PUESTO")
        ' Reporte is read from the returned form. It must be cyrRepPer, with one source row per
        ' custom report whose trimmed key and description are joined with "|".
        Dim rpt = AbrirYLiberar(Of frmNom_ImpReportes)(Sub() m.mnuRepPer.PerformClick()).Reporte
        Assert.Equal("cyrRepPer", rpt.ReportName())
        Assert.Contains("911|EMPLEADOS POR PUESTO", rpt.DataSourceTable.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("aCve")).Trim & "|" & CStr(r("aDes")).Trim))
        Assert.True(Bitacora("Reporte: Reportes personalizados.") > 0)
    End Sub

    <Fact>
    Public Sub DatosGenerales_CertificadoYLlaveCsd_SeLeenFirmanYSeGraban()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim dir As String = Path.Combine(Trabajo, "csd10")
        Directory.CreateDirectory(dir)
        ' build.sh is run with the folder of the program's assembly as its argument before any
        ' certificate is handled.
        Correr("bash", Path.Combine(Raiz, "stubs", "diCrPKI", "build.sh"), Path.GetDirectoryName(GetType(frmNom_MenuPrincipal).Assembly.Location))
        Dim cer As String = Path.Combine(dir, "csd.cer"), key As String = Path.Combine(dir, "csd.key"), pem As String = Path.Combine(dir, "k.pem")
        ' The serial is the hex of each character's code, so "30001000000500000010" becomes
        ' 0x3330303031... ('3' gives 33, '0' gives 30). The form is expected to turn those bytes
        ' back into the 20-digit number in txtNumCer.
        Correr("openssl", "req", "-x509", "-newkey", "rsa:2048", "-nodes", "-keyout", pem, "-out", pem & ".cer", "-days", "400", "-subj", "/CN=EMPRESA DE PRUEBA",
               "-set_serial", "0x" & String.Concat("30001000000500000010".Select(Function(c) Hex(AscW(c)))))
        Correr("openssl", "x509", "-in", pem & ".cer", "-outform", "DER", "-out", cer)
        ' The private key is written as DER PKCS#8, encrypted with the same password the test
        ' types into txtPsw later.
        Correr("openssl", "pkcs8", "-topk8", "-in", pem, "-outform", "DER", "-out", key, "-passout", "pass:12345678a")
        Dim x509 As New Security.Cryptography.X509Certificates.X509Certificate2(cer)
        Dim ant As DataRow = Consulta(BDNom, "SELECT * FROM NomPrm WHERE NomPrm_Cve = '0001'").Rows(0)
        ' City 910 is created if missing because NomPrm_Ciu and NomPrm_ExpEn are pointed at it
        ' next.
        If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCiu WHERE NomCiu_Cve = '910'")) = 0 Then Insertar(BDNom, "NomCiu", "NomCiu_Cve", "910", "NomCiu_Ciu", "MONTERREY", "NomCiu_Edo", "NUEVO LEON")
        Try
            Ejecutar(BDNom, "UPDATE NomPrm SET NomPrm_Ciu = '910', NomPrm_ExpEn = '910' WHERE NomPrm_Cve = '0001'")
            ' A file that is not a certificate, or a path over 100 characters, is refused and the file let go.
            Dim largo As String = Path.Combine(dir, New String("l"c, 100)), malo As String = Path.Combine(dir, "malo.cer")
            ' largo is a folder whose name alone is 100 characters, so any file inside it has a
            ' path of more than 100 characters.
            Directory.CreateDirectory(largo) : File.Copy(cer, Path.Combine(largo, "csd.cer"), True) : File.Copy(key, Path.Combine(largo, "csd.key"), True)
            File.WriteAllText(malo, "no es un certificado")
            AbrirDatGrl(Sub() m.mnuManDatGrl.PerformClick(),
                                        Sub(f)
                                            ' Each pair is a button and the file picked through
                                            ' the form's open-file dialog before the click. After
                                            ' each refusal stmRuta must be unreadable, as a closed
                                            ' stream is.
                                            For Each par As Object() In {({f.btnCer, malo}), ({f.btnCer, Path.Combine(largo, "csd.cer")}), ({f.btnSel, Path.Combine(largo, "csd.key")})}
                                                TablasConceptosTests.ElegirArchivo(DirectCast(TablasConceptosTests.Campo(f, "opfExplorador"), FileDialog), CStr(par(1)), Sub() DirectCast(par(0), Button).PerformClick())
                                                Assert.False(DirectCast(TablasConceptosTests.Campo(f, "stmRuta"), Stream).CanRead)
                                            Next
                                            ' Setting the label's text is enough for the form to
                                            ' read the certificate and fill in its number and its
                                            ' NotAfter date as yyyy-MM-dd.
                                            f.lblCer.Text = cer
                                            Assert.Equal("30001000000500000010", f.txtNumCer.Text)
                                            Assert.Equal(x509.NotAfter.ToString("yyyy-MM-dd"), f.lblCad.Text)
                                            f.lblSel.Text = key
                                            f.txtPsw.Text = "12345678a"
                                            ' Toolbar button 2 saves the key path, password,
                                            ' certificate path, number and expiry, checked below
                                            ' in that column order.
                                            Pulsar(f.tbaPrincipal, 2)
                                        End Sub)
            Dim t As DataRow = Consulta(BDNom, "SELECT NomPrm_FeRutSel, NomPrm_FeSelPsw, NomPrm_FeRutCer, NomPrm_FeNumCer, NomPrm_FeCadCer FROM NomPrm WHERE NomPrm_Cve = '0001'").Rows(0)
            Assert.Equal({key, "12345678a", cer, "30001000000500000010", x509.NotAfter.ToString("yyyy-MM-dd")}, t.ItemArray.Select(Function(v) CStr(v).Trim).ToArray())
            ' The seal is the SHA-1 RSA signature of the form's sample string, checked with the certificate.
            Dim rsa As Security.Cryptography.RSA = x509.PublicKey.Key
            ' mFeSelDig holds the base64 seal produced on saving.
            Dim firma As Byte() = Convert.FromBase64String(mFeSelDig)
            Assert.True(CType(rsa, Security.Cryptography.RSACryptoServiceProvider).VerifyData(Text.Encoding.UTF8.GetBytes("||2.0|A|1|2009-08-16T16:30:00|1|2009|ingreso|Una sola exhibición|350.00|5.25|397.25|ISP900909Q88|Industrias del Sur Poniente, S.A. de C.V.|Alvaro Obregón|37|3|Col. Roma Norte|México|Cuauhtémoc|Distrito Federal|México|06700|Pino Suarez|23|Centro|Monterrey|Monterrey|Nuevo Léon|México|95460|CAUR390312S87|Rosa María Calderón Uriegas|Topochico|52|Jardines del Valle|Monterrey|Monterrey|Nuevo León|México|95465|10|Caja|Vasos decorados|20.00|200|1|pieza|Charola metálica|150.00|150|IVA|15.00|52.50||"), "SHA1", firma))
            ' Opened again it reads the saved key; a wrong password is reported on saving.
            Mensajes.Clear()
            AbrirDatGrl(Sub() m.mnuManDatGrl.PerformClick(),
                                        Sub(f)
                                            Assert.Equal(key, f.lblSel.Text)
                                            ' Opening with the saved key and password produces a
                                            ' seal again before anything is typed.
                                            Assert.NotEqual("", mFeSelDig)
                                            f.txtPsw.Text = "otra"
                                            Pulsar(f.tbaPrincipal, 2)
                                        End Sub)
            Assert.True(Mostrado("El password del sello seleccionado, es erróneo"))
            ' A failed seal leaves mFeSelDig empty.
            Assert.Equal("", mFeSelDig)
        Finally
            RestaurarPrm(ant)
            Sesion()
        End Try
    End Sub

    '''<summary>
    ''' A company database of its own for the annual close (bdAnt, named as the close expects), with the year of one employee hired in 2020:
    ''' 100,000 of income in concept 01 (flagged for ISPT), 12,000 of ISPT withheld and the annual table 12 (1,000 plus
    ''' 10%); no files of either year left in modPathBD\Nom (the stand-in's data folder); and Module1 as the start and the
    ''' login leave it.
    ''' </summary>
    Private Shared Function PrepararCierre(bdAnt As String) As String
        ' Keeps the first 13 characters and appends 2027: "BDNom_000010_2026" gives
        ' "BDNom_000010_2027". Dropping that database first lets the close create it again on
        ' every run.
        Dim bdNva As String = bdAnt.Substring(0, 13) & "2027"
        Ejecutar("master", "DROP DATABASE IF EXISTS " & bdNva)
        CrearBase(bdAnt, "BDNom.sql")
        ' The fresh database must return "False" from AutVerNom before any data goes in.
        Assert.Equal("False", New dllActualizaBDNom.ClaActBDNom().AutVerNom(Cnn(BDCnt), Cnn(bdAnt)))
        Ejecutar(bdAnt, "UPDATE NomPrm SET NomPrm_Per = '12', NomPrm_Ispt = '20' WHERE NomPrm_Cve = '0001'")
        Insertar(bdAnt, "NomPue", "NomPue_Cve", "910", "NomPue_Des", "PUESTO DEL CIERRE")
        Insertar(bdAnt, "NomEmp", "NomEmp_Cve", "91001", "NomEmp_Nom", "EMPLEADO CIERRE", "NomEmp_StaBaj", "0", "NomEmp_FecIng", #1/2/2020#)
        Insertar(bdAnt, "NomCon", "NomCon_Cve", "0", "NomCon_Pos", "01", "NomCon_Des", "SUELDO", "NomCon_Vec", New String("0"c, 100))
        Insertar(bdAnt, "NomCon", "NomCon_Cve", "1", "NomCon_Pos", "20", "NomCon_Des", "ISPT", "NomCon_Vec", "1" & New String("0"c, 99))
        Insertar(bdAnt, "NomTab", "NomTab_Cve", "1201", "NomTab_Inf", 0.01D, "NomTab_Sup", 9999999D, "NomTab_Fij", 1000D, "NomTab_Por", 10D)
        ' Both movements below belong to payroll folio 00009101, with status 1 and month 12.
        Insertar(bdAnt, "NomPno", "NomPno_Fol", "00009101", "NomPno_Sta", "1", "NomPno_Mes", "12")
        Insertar(bdAnt, "NomNom", "NomNom_Emp", "91001", "NomNom_Tip", "0", "NomNom_Pos", "01", "NomNom_Sta", "1", "NomNom_Ext", 100000D, "NomNom_FolNom", "00009101")
        Insertar(bdAnt, "NomNom", "NomNom_Emp", "91001", "NomNom_Tip", "1", "NomNom_Pos", "20", "NomNom_Sta", "1", "NomNom_Ext", 12000D, "NomNom_FolNom", "00009101")
        Insertar(bdAnt, "NomSeguridad", "NomSeguridad_Fec", Date.Today, "NomSeguridad_Tip", "A", "NomSeguridad_Act", "Alta: del año que cierra")
        ' The session globals are pointed at this database so the close menu works on it, with
        ' modCnx reset to 0.
        modstrBDNom = bdAnt : modstrcnnBDNom = Cnn(bdAnt) : modCveIspt = "20" : modCnx = 0
        ' The year vector is 20 blanks followed by the current Ano.
        modVectorAnos = New String(" "c, 20) & Ano
        ' Files left by an earlier run would make the close stop with an already-exists message.
        ' File.Delete raises no error for a missing file.
        For Each f As String In {bdAnt & "_Data.MDF", bdAnt & "_Log.LDF", bdNva & "_Data.MDF", bdNva & "_Log.LDF"}
            File.Delete(Path.Combine(modPathBD, "Nom", f))
        Next
        Return bdNva
    End Function

    <Fact>
    Public Sub CierreAnual_CreaElAnoSiguienteConLosCatalogosYSinMovimientos()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim bdAnt As String = "BDNom_000010_2026", bdNva As String = PrepararCierre(bdAnt)
        Dim dirBd As String = Path.Combine(modPathBD, "Nom")
        ' BDSeg's year vector is outside the test database, so it is saved here and written back
        ' in Finally.
        Dim strVec As String = CStr(Escalar("BDSeg", "SELECT SegAnos_VectorAnos FROM SegAnos WHERE SegAnos_Clave = '0001'"))
        ' The current directory belongs to the whole process and is restored in Finally.
        Dim dirAnt As String = Directory.GetCurrentDirectory()
        Try
            Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
            ' Yes and then OK answer the prompts of toolbar button 3.
            AbrirYLiberar(Of frmNom_ManCierreAnual)(Sub() m.mnuCieAnu.PerformClick(), Sub(f) Pulsar(f.tbaPrincipal, 3))
            Assert.True(Mostrado("Listo para trabajar con el año 2027"))
            Assert.Equal(1, mCieAnu)
            Assert.Equal({"2027", bdNva}, {modAno, modstrBDNom})
            ' The new year's log file appears in modPathBD\Nom, the folder PrepararCierre cleared.
            Assert.True(File.Exists(Path.Combine(dirBd, bdNva & "_Log.LDF")))
            ' BDSeg's vector ends up as 20 blanks followed by 2027.
            Assert.Equal(New String(" "c, 20) & "2027", CStr(Escalar("BDSeg", "SELECT SegAnos_VectorAnos FROM SegAnos WHERE SegAnos_Clave = '0001'")).TrimEnd)
            ' ISPT a favor: 12,000 withheld less the annual tax on 100,000 (1,000 + 10% of 99,999.99 = 11,000.00), in both years.
            For Each bd As String In {bdAnt, bdNva}
                Assert.Equal(1000D, CDec(Escalar(bd, "SELECT NomEmp_IsptFavor FROM NomEmp WHERE NomEmp_Cve = '91001'")))
                Assert.Equal(1000D, CDec(Escalar(bd, "SELECT NomEmp_IsptSaldo FROM NomEmp WHERE NomEmp_Cve = '91001'")))
            Next
            ' The new year has this year's catalogues and parameters, and no payrolls or log of its own.
            Assert.Equal("PUESTO DEL CIERRE", CStr(Escalar(bdNva, "SELECT NomPue_Des FROM NomPue WHERE NomPue_Cve = '910'")).Trim)
            Assert.Equal("12", CStr(Escalar(bdNva, "SELECT NomPrm_Per FROM NomPrm WHERE NomPrm_Cve = '0001'")).Trim)
            Assert.Equal(0, CInt(Escalar(bdNva, "SELECT COUNT(*) FROM NomNom")))
            Assert.Equal(0, CInt(Escalar(bdNva, "SELECT COUNT(*) FROM NomPno")))
            Assert.Equal({"Proceso automático Nómina: Cierre anual. Se creó el 2027."},
                         Consulta(bdNva, "SELECT NomSeguridad_Act FROM NomSeguridad").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim).ToArray())
            ' The old year keeps both movements; its log holds one entry beyond the seeded one.
            Assert.Equal(2, CInt(Escalar(bdAnt, "SELECT COUNT(*) FROM NomNom")))
            Assert.Equal(2, CInt(Escalar(bdAnt, "SELECT COUNT(*) FROM NomSeguridad")))
            ' A second close of 2026 finds the 2027 files and stops before detaching.
            m = Sesion()
            modstrBDNom = bdAnt : modstrcnnBDNom = Cnn(bdAnt) : modCnx = 0 : modVectorAnos = New String(" "c, 20) & Ano
            Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
            AbrirYLiberar(Of frmNom_ManCierreAnual)(Sub() m.mnuCieAnu.PerformClick(), Sub(f) Pulsar(f.tbaPrincipal, 3))
            Assert.True(Mostrado("La Base de Datos " & bdNva & ", ya existe"))
            ' mCieAnu stays 0 when the close stops.
            Assert.Equal(0, mCieAnu)
        Finally
            Directory.SetCurrentDirectory(dirAnt)
            Ejecutar("BDSeg", "UPDATE SegAnos SET SegAnos_VectorAnos = @p0 WHERE SegAnos_Clave = '0001'", strVec)
            Sesion()
        End Try
    End Sub

    <Fact>
    Public Sub CierreAnual_EmpleadoDeBaja_QuedaSinIsptAFavor()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim bdAnt As String = "BDNom_000012_2026", bdNva As String = PrepararCierre(bdAnt)
        Dim strVec As String = CStr(Escalar("BDSeg", "SELECT SegAnos_VectorAnos FROM SegAnos WHERE SegAnos_Clave = '0001'"))
        Dim dirAnt As String = Directory.GetCurrentDirectory()
        ' The leave flag is the only difference from the first close, so the zero balances below
        ' follow from it.
        Ejecutar(bdAnt, "UPDATE NomEmp SET NomEmp_StaBaj = '1' WHERE NomEmp_Cve = '91001'")
        Try
            Respuestas.Enqueue("Yes") : Respuestas.Enqueue("OK")
            AbrirYLiberar(Of frmNom_ManCierreAnual)(Sub() m.mnuCieAnu.PerformClick(), Sub(f) Pulsar(f.tbaPrincipal, 3))
            Assert.Equal(1, mCieAnu)
            For Each bd As String In {bdAnt, bdNva}
                Assert.Equal(0D, CDec(Escalar(bd, "SELECT NomEmp_IsptFavor FROM NomEmp WHERE NomEmp_Cve = '91001'")))
                Assert.Equal(0D, CDec(Escalar(bd, "SELECT NomEmp_IsptSaldo FROM NomEmp WHERE NomEmp_Cve = '91001'")))
            Next
        Finally
            Directory.SetCurrentDirectory(dirAnt)
            Ejecutar("BDSeg", "UPDATE SegAnos SET SegAnos_VectorAnos = @p0 WHERE SegAnos_Clave = '0001'", strVec)
            Sesion()
        End Try
    End Sub

    <Fact>
    Public Sub CierreAnual_ConUsuariosConectados_SoloSigueSiSeConfirma()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Dim bdAnt As String = "BDNom_000011_2026", bdNva As String = PrepararCierre(bdAnt)
        Try
            ' A second open connection to the old year counts as a connected user.
            Using otro As New SqlClient.SqlConnection(Cnn(bdAnt))
                otro.Open()
                Respuestas.Enqueue("No")
                ' No window is expected, so the menu item is clicked directly on the UI thread.
                ' The No reply answers the connected-users prompt.
                EnUi(Sub() m.mnuCieAnu.PerformClick())
                Assert.True(Mostrado("usuarios conectados"))
                Assert.Equal(0, mCieAnu)
                ' The 2027 database was never created, so querying it throws.
                Assert.Throws(Of SqlClient.SqlException)(Function() Escalar(bdNva, "SELECT 1"))
                ' ISPT a favor is still 0, so nothing was computed before the close stopped.
                Assert.Equal(0D, CDec(Escalar(bdAnt, "SELECT NomEmp_IsptFavor FROM NomEmp WHERE NomEmp_Cve = '91001'")))
            End Using
        Finally
            Sesion()
        End Try
    End Sub

End Class
