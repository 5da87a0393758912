Imports Xunit
Imports WelveTor

''' <summary>Employees and the organisation catalogues: each Alta form, its lookup and its report.</summary>
Public Class CatalogosTests

    ''' <summary>Like Abrir, from the UI thread: for a dialog that disparar opens modally inside another window.</summary>
    Friend Shared Function Dentro(Of T As Form)(disparar As Action, Optional accion As Action(Of T) = Nothing) As T
        ' Dentro runs disparar on the calling thread, which must be the UI thread. The modal
        ' dialog that disparar opens pumps messages, and that nested loop is what lets the timer's
        ' Tick fire while disparar is still blocked. If no visible T ever appears, hallado stays
        ' Nothing and the caller gets Nothing back.
        Dim hallado As T = Nothing
        ' fallo carries an exception out of the Tick handler. Thrown there, it would surface
        ' inside the dialog's message loop instead of reaching the test, so it is stored and
        ' rethrown after disparar returns.
        Dim fallo As Exception = Nothing
        ' Polls every 100 ms. The Tick handler is the only place where the dialog is found and
        ' driven.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 ' Only a visible form counts, so a T that has been created but
                                 ' not yet shown is passed over until a later tick.
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 ' The hallado check keeps the handler from acting twice if a tick
                                 ' that was already queued before Stop still runs.
                                 If f Is Nothing OrElse hallado IsNot Nothing Then Return
                                 hallado = f
                                 ' The timer is stopped before accion runs. accion may open nested
                                 ' dialogs and pump messages itself, and this keeps it from
                                 ' triggering a second pass.
                                 tmr.Stop()
                                 Try
                                     If accion IsNot Nothing Then accion(f)
                                 Catch ex As Exception
                                     fallo = ex
                                 End Try
                                 ' Closing the dialog ends its modal loop, which is what lets
                                 ' disparar return. accion may already have closed the dialog (for
                                 ' instance by choosing a row in a lookup), hence the IsDisposed
                                 ' check.
                                 If Not f.IsDisposed Then f.Close()
                             End Sub
        tmr.Start()
        disparar()
        ' Stops the timer in case no dialog ever appeared, so it does not keep firing during later
        ' tests.
        tmr.Stop()
        ' Wraps the exception rather than rethrowing it, so the xUnit failure shows accion's
        ' assertion message with the original kept as InnerException.
        If fallo IsNot Nothing Then Throw New Exception(fallo.Message, fallo)
        Return hallado
    End Function

    ''' <summary>The rows a Consultar form's print button (toolbar index 6) hands to the report viewer.</summary>
    Private Shared Function Reporte(barra As ToolBar, Optional indice As Integer = 6) As DataTable
        ' t is filled inside the Dentro action from the viewer's DataSourceTable. NotNull fails
        ' the test if no report window opened or if it carried no table.
        Dim t As DataTable = Nothing
        ' Shown, not sent straight to the printer as an earlier printing job may have left it (modImp "1").
        modImp = "0"
        ' Index 6 is the default print button. Callers whose toolbar is laid out differently pass
        ' another index, as the cities report does with 3.
        Dentro(Of frmNom_ImpReportes)(Sub() Pulsar(barra, indice), Sub(r) t = r.Reporte.DataSourceTable)
        Assert.NotNull(t)
        Return t
    End Function

    ''' <summary>In a lookup: types the name filter and presses Insertar (toolbar index 4).</summary>
    Private Shared Sub Elegir(c As Form, nombre As String)
        ' Find searches all nested containers. Indexing with (0) throws if the lookup has no such
        ' control, and that surfaces as a failure through Dentro's rethrow.
        c.Controls.Find("txtNombre", True)(0).Text = nombre
        ' The calling tests then assert that the chosen row's key and description have come back
        ' into the window that opened the lookup.
        Pulsar(CType(c.Controls.Find("tbaPrincipal", True)(0), ToolBar), 4)
    End Sub

    ''' <summary>
    ''' Raises the protected OnKeyDown through reflection. The control's KeyDown handlers then run
    ''' as if the key had been typed, without the control needing focus or a real keyboard message.
    ''' </summary>
    Private Shared Sub Tecla(c As Control, k As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub

    ''' <summary>What leaving a box does (LostFocus), as when the user tabs out of it.</summary>
    Private Shared Sub Salir(c As Control)
        ' Calls the protected OnLostFocus the same way. Setting Text does not move focus, and no
        ' real focus change happens in a test.
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>An employee that vwEmp lists: its city, position, department, group and class exist (610 unless given).</summary>
    Private Shared Sub Empleado(cve As String, ParamArray pares() As Object)
        ' Each pair is a catalogue table and its key column. A row with key 610 is inserted only
        ' when missing, so repeated calls, and other tests relying on 610, never insert it twice.
        For Each t As String() In {({"NomCiu", "NomCiu_Cve"}), ({"NomPue", "NomPue_Cve"}), ({"NomDep", "NomDep_Cve"}), ({"NomGpo", "NomGpo_Cve"}), ({"NomCla", "NomCla_Cve"})}
            If CInt(Escalar(BDNom, "SELECT COUNT(*) FROM " & t(0) & " WHERE " & t(1) & " = '610'")) = 0 Then Insertar(BDNom, t(0), t(1), "610")
        Next
        ' The defaults point every reference at the 610 rows and set NomEmp_StaBaj to "0".
        Dim lista As New List(Of Object) From {"NomEmp_Cve", cve, "NomEmp_Ciu", "610", "NomEmp_Pue", "610", "NomEmp_Dep", "610", "NomEmp_Gpo", "610", "NomEmp_ClaCon", "610", "NomEmp_StaBaj", "0"}
        ' Overrides are appended after the defaults as column/value pairs. Tests pass, for
        ' example, NomEmp_Pue 612 this way and then expect that employee to hold position 612.
        lista.AddRange(pares)
        ' Deleting first lets the same key be set up again on every run.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = @p0", cve)
        Insertar(BDNom, "NomEmp", lista.ToArray())
    End Sub

    Private Shared Function Claves(t As DataTable, Optional col As String = "aCve") As List(Of String)
        ' Each value is trimmed because the key columns come back padded. aCve is the key column
        ' in most report tables; the banks report passes aNum instead.
        Return t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(col)).Trim()).ToList()
    End Function

    <Fact>
    Public Sub Puestos_AltaCambioBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' 611 must not exist, so that the first save is an insert.
        Ejecutar(BDNom, "DELETE FROM NomPue WHERE NomPue_Cve IN ('611', '612')")
        Abrir(Of frmNom_AltaPuestos)(Sub() m.mnuAltPue.PerformClick(),
            Sub(f)
                f.txtCve.Text = "611"
                f.txtDesc.Text = "AUXILIAR DE PRUEBA"
                ' The values are a salary of 400, 8 hours and 30 in txtCan. A zero in any of these
                ' three is refused, as Puestos_NoSeGrabaSinSueldoHorasNiDias checks.
                f.txtSue.Text = "400" : f.txtHrs.Text = "8" : f.txtCan.Text = "30"
                ' Index 1 is stored as NomPue_Bas "1" and printed as "Horas" in the report, per
                ' the asserts below.
                f.cmbSue.SelectedIndex = 1
                ' Leaving the salary and hours boxes runs their LostFocus handlers, as a user
                ' tabbing through would.
                Salir(f.txtSue) : Salir(f.txtHrs)
                ' Button 8 saves. Retyping the key then reloads the saved row, which the
                ' description assert confirms.
                Pulsar(f.tbaPrincipal, 8)
                f.txtCve.Text = "611"
                Assert.Equal("AUXILIAR DE PRUEBA", f.txtDesc.Text)
                f.txtDesc.Text = "AUXILIAR CAMBIADO"
                ' This save on an existing key updates the row; the later asserts find the changed
                ' description under 611.
                Pulsar(f.tbaPrincipal, 8)
                ' Button 2 opens the positions lookup modally. Filtering by the first letters of
                ' the new description and pressing Insertar brings key, description and the
                ' salary, formatted as 400.00, back into the form.
                Dentro(Of frmNom_ConsultarPuestos)(Sub() Pulsar(f.tbaPrincipal, 2), Sub(c) Elegir(c, "AUXILIAR CAMB"))
                Assert.Equal({"611", "AUXILIAR CAMBIADO", "400.00"}, {f.txtCve.Text, f.txtDesc.Text, f.txtSue.Text})
            End Sub)
        ' The row read after the form closes shows what the saves wrote: the updated description,
        ' the amounts as typed, Bas "1" from the combo, and NomPue_SueHor 50, which is 400 / 8.
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomPue WHERE NomPue_Cve = '611'").Rows(0)
        Assert.Equal("AUXILIAR CAMBIADO", CStr(r("NomPue_Des")).Trim())
        Assert.Equal(400D, CDec(r("NomPue_Sue")))
        Assert.Equal(8D, CDec(r("NomPue_Hrs")))
        Assert.Equal(30D, CDec(r("NomPue_Can")))
        Assert.Equal("1", CStr(r("NomPue_Bas")))
        Assert.Equal(50D, CDec(r("NomPue_SueHor")))
        Abrir(Of frmNom_ConsultarPuestos)(Sub() m.mnuRepPue.PerformClick(),
            Sub(f)
                ' Opened from the report menu, the lookup has its Insertar button (index 4)
                ' disabled.
                Assert.False(f.tbaPrincipal.Buttons(4).Enabled)
                ' The name filter narrows the report to the changed position, so Claves yields
                ' exactly 611.
                f.txtNombre.Text = "AUXILIAR CAMB"
                Dim t As DataTable = Reporte(f.tbaPrincipal)
                Assert.Equal({"611"}, Claves(t))
                Assert.Equal("Horas", CStr(t.Rows(0)("aBas")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Puestos_NoSeBorraElQueTieneUnEmpleado()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The employee is removed before its position so that a leftover from an earlier run
        ' neither blocks the delete nor clashes with the new insert.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61201'")
        Ejecutar(BDNom, "DELETE FROM NomPue WHERE NomPue_Cve = '612'")
        ' Position 612 is written straight to the table. Then an employee is pointed at it, so the
        ' delete below should be refused.
        Insertar(BDNom, "NomPue", "NomPue_Cve", "612", "NomPue_Des", "PUESTO OCUPADO", "NomPue_Sue", 300D, "NomPue_Hrs", 8D, "NomPue_Bas", "0", "NomPue_Can", 30D)
        Empleado("61201", "NomEmp_Pue", "612")
        Abrir(Of frmNom_AltaPuestos)(Sub() m.mnuAltPue.PerformClick(),
            Sub(f)
                f.txtCve.Text = "612"
                ' Button 12 deletes. With an employee on the position, the form shows the refusal
                ' and the row stays, as the count of 1 checks.
                Pulsar(f.tbaPrincipal, 12)
                Assert.True(Mostrado("No se permite la baja de este puesto"))
                Assert.Equal(1, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomPue WHERE NomPue_Cve = '612'")))
                ' Removing the employee while the form is still open makes the second delete
                ' allowed. The queued "Yes" answers the question that this delete asks.
                Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61201'")
                f.txtCve.Text = "612"
                Respuestas.Enqueue("Yes")
                Pulsar(f.tbaPrincipal, 12)
            End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomPue WHERE NomPue_Cve = '612'")))
    End Sub

    <Fact>
    Public Sub Puestos_NoSeGrabaSinSueldoHorasNiDias()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Ejecutar(BDNom, "DELETE FROM NomPue WHERE NomPue_Cve = '613'")
        Abrir(Of frmNom_AltaPuestos)(Sub() m.mnuAltPue.PerformClick(),
            Sub(f)
                ' Each pass zeroes one of the three required amounts. The other two are refilled
                ' with valid values, so only the box under test can cause the refusal.
                For Each faltante As TextBox In {f.txtSue, f.txtHrs, f.txtCan}
                    f.txtCve.Text = "613"
                    f.txtDesc.Text = "SIN DATOS"
                    f.txtSue.Text = "400" : f.txtHrs.Text = "8" : f.txtCan.Text = "30"
                    faltante.Text = "0"
                    Pulsar(f.tbaPrincipal, 8)
                    ' A message on that exact box shows that the save stopped on that field.
                    Assert.NotEqual("", f.ErrorProv.GetError(faltante))
                    ' Button 10 is pressed before the next pass. The final count of 0 shows that
                    ' none of the three attempts wrote a row.
                    Pulsar(f.tbaPrincipal, 10)
                Next
            End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomPue WHERE NomPue_Cve = '613'")))
    End Sub

    <Fact>
    Public Sub Departamentos_AltaConCentroDeCostoBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Leftovers are cleared in reference order: the employee points at the department, and the
        ' department points at the cost centre.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61401'")
        Ejecutar(BDNom, "DELETE FROM NomDep WHERE NomDep_Cve = '614'")
        Ejecutar(BDNom, "DELETE FROM NomCec WHERE NomCec_Clave = '614'")
        Insertar(BDNom, "NomCec", "NomCec_Clave", "614", "NomCec_Nombre", "CENTRO PRUEBA")
        Abrir(Of frmNom_AltaDeptos)(Sub() m.mnuAltDep.PerformClick(),
            Sub(f)
                f.txtCve.Text = "614"
                f.txtDesc.Text = "DEPTO PRUEBA"
                ' Cost centre 999 is not in NomCec. The save is refused, and the count below
                ' confirms that no department row was written.
                f.txtCc.Text = "999"
                Pulsar(f.tbaPrincipal, 8)
                Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomDep WHERE NomDep_Cve = '614'")))
                f.txtCve.Text = "614"
                f.txtDesc.Text = "DEPTO PRUEBA"
                ' The context menu opens the cost-centre lookup. Choosing CENTRO PRUEBA fills the
                ' key and shows the centre's name in lblCec.
                Dentro(Of frmNom_ConsultarCenCosto)(Sub() f.cmnuConCatCen.PerformClick(), Sub(c) Elegir(c, "CENTRO PRUEBA"))
                Assert.Equal("CENTRO PRUEBA", f.lblCec.Text)
                Pulsar(f.tbaPrincipal, 8)
            End Sub)
        ' The saved department holds the chosen cost centre's key, 614, rather than the refused
        ' 999.
        Assert.Equal("614", CStr(Escalar(BDNom, "SELECT NomDep_Cec FROM NomDep WHERE NomDep_Cve = '614'")).Trim())
        ' An employee now uses the department, so the following delete is refused and the row
        ' count stays at 1.
        Empleado("61401", "NomEmp_Dep", "614")
        Abrir(Of frmNom_AltaDeptos)(Sub() m.mnuAltDep.PerformClick(),
            Sub(f)
                f.txtCve.Text = "614"
                Pulsar(f.tbaPrincipal, 12)
                Assert.True(Mostrado("No se permite la baja de este departamento"))
            End Sub)
        Assert.Equal(1, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomDep WHERE NomDep_Cve = '614'")))
        Abrir(Of frmNom_ConsultarDeptos)(Sub() m.mnuRepDep.PerformClick(),
            Sub(f)
                f.txtNombre.Text = "DEPTO PRUEBA"
                Dim t As DataTable = Reporte(f.tbaPrincipal)
                Assert.Equal({"614"}, Claves(t))
                ' aNcc is the cost centre's name, taken from NomCec for the department's
                ' NomDep_Cec.
                Assert.Equal("CENTRO PRUEBA", CStr(t.Rows(0)("aNcc")).Trim())
            End Sub)
        ' Releasing the employee lets the last delete go through once the queued Yes answers the
        ' question.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61401'")
        Abrir(Of frmNom_AltaDeptos)(Sub() m.mnuAltDep.PerformClick(),
            Sub(f)
                f.txtCve.Text = "614"
                Respuestas.Enqueue("Yes")
                Pulsar(f.tbaPrincipal, 12)
            End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomDep WHERE NomDep_Cve = '614'")))
    End Sub

    <Fact>
    Public Sub Departamentos_ReportePorDepartamentoCuentaTurnosSexosYPercepciones()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Department 620 is rebuilt with three employees. 62001 has CmbTur 0 and CmbSex 0; 62002
        ' and 62003 have both set to 1.
        Ejecutar(BDNom, "DELETE FROM NomDep WHERE NomDep_Cve = '620'")
        Insertar(BDNom, "NomDep", "NomDep_Cve", "620", "NomDep_Des", "DEPTO CUENTAS")
        Empleado("62001", "NomEmp_Dep", "620", "NomEmp_CmbTur", "0", "NomEmp_CmbSex", "0")
        Empleado("62002", "NomEmp_Dep", "620", "NomEmp_CmbTur", "1", "NomEmp_CmbSex", "1")
        Empleado("62003", "NomEmp_Dep", "620", "NomEmp_CmbTur", "1", "NomEmp_CmbSex", "1")
        Ejecutar(BDNom, "DELETE FROM NomPno WHERE NomPno_Fol = 'F6200001'")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_FolNom = 'F6200001'")
        ' One folio with status 1 in the operating month modMesOpe. For 62001 it carries a Tip 0
        ' row of 1000 and a Tip 1 row of 100.
        Insertar(BDNom, "NomPno", "NomPno_Fol", "F6200001", "NomPno_Sta", "1", "NomPno_Mes", modMesOpe)
        Insertar(BDNom, "NomNom", "NomNom_FolNom", "F6200001", "NomNom_Emp", "62001", "NomNom_Tip", "0", "NomNom_Ext", 1000D)
        Insertar(BDNom, "NomNom", "NomNom_FolNom", "F6200001", "NomNom_Emp", "62001", "NomNom_Tip", "1", "NomNom_Ext", 100D)
        Abrir(Of frmNom_ConsultarDeptos)(Sub() m.mnuRepDep.PerformClick(),
            Sub(f)
                ' chkRep switches to the per-department report whose counts and amounts are
                ' asserted below.
                f.chkRep.Checked = True
                Dim t As DataTable = Reporte(f.tbaPrincipal)
                Dim r As DataRow = t.Select("aCve = '620'")(0)
                ' The six counts follow the three employees. 62001 (CmbTur 0, CmbSex 0) is the 1
                ' in aTmh and in aTth. 62002 and 62003 (both 1) are the 2 in aTvm and in aTtm.
                ' aTmm and aTvh stay at 0.
                Assert.Equal({1, 0, 0, 2, 1, 2}, {"aTmh", "aTmm", "aTvh", "aTvm", "aTth", "aTtm"}.Select(Function(c) CInt(r(c))).ToArray())
                ' aImpH is 1000 - 100 = 900, from the one CmbSex 0 employee's Tip 0 and Tip 1
                ' rows. aImpM is 0 because 62002 and 62003 have no NomNom rows.
                Assert.Equal(900D, CDec(r("aImpH")))
                Assert.Equal(0D, CDec(r("aImpM")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Ciudades_AltaBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61501'")
        ' Employee 61501 is cleared before the city it references.
        Ejecutar(BDNom, "DELETE FROM NomCiu WHERE NomCiu_Cve = '615'")
        Abrir(Of frmNom_AltaCiudades)(Sub() m.mnuAltCiud.PerformClick(),
            Sub(f)
                f.txtClaveCiudad.Text = "615"
                f.cstrNombreCiudad.Text = "CIUDAD PRUEBA"
                f.cstrNombreEstado.Text = "JAL"
                ' Enter in the state box looks up the code JAL and shows the state's name in
                ' lblEdo.
                Tecla(f.cstrNombreEstado, Keys.Enter)
                Assert.Equal("Jalisco", f.lblEdo.Text)
                f.cstrNombrePais.Text = "MEXICO"
                ' In this form saving is button 9 and deleting is button 13, unlike the positions
                ' and departments forms.
                Pulsar(f.tbaPrincipal, 9)
            End Sub)
        ' The stored name, state code and country are the texts typed, padded.
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomCiu WHERE NomCiu_Cve = '615'").Rows(0)
        Assert.Equal("CIUDAD PRUEBA", CStr(r("NomCiu_Ciu")).Trim())
        Assert.Equal("JAL", CStr(r("NomCiu_Edo")).Trim())
        Assert.Equal("MEXICO", CStr(r("NomCiu_Pai")).Trim())
        ' The employee's birth city, NomEmp_CiuNac, now references 615. This is enough for the
        ' form to refuse the delete.
        Empleado("61501", "NomEmp_CiuNac", "615")
        Abrir(Of frmNom_AltaCiudades)(Sub() m.mnuAltCiud.PerformClick(),
            Sub(f)
                f.txtClaveCiudad.Text = "615"
                ' Typing the key reloads the saved city into the form.
                Assert.Equal("CIUDAD PRUEBA", f.cstrNombreCiudad.Text)
                Pulsar(f.tbaPrincipal, 13)
                Assert.True(Mostrado("No se permite la baja de este registro"))
            End Sub)
        Abrir(Of frmNom_ConsultarCiudades)(Sub() m.mnuRepCiu.PerformClick(),
            Sub(f)
                ' The cities report prints with toolbar button 3 rather than 6. Contains is used
                ' because no filter is set and other cities are listed too.
                Assert.Contains("615", Claves(Reporte(f.tbaPrincipal, 3)))
            End Sub)
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61501'")
        Abrir(Of frmNom_AltaCiudades)(Sub() m.mnuAltCiud.PerformClick(),
            Sub(f)
                f.txtClaveCiudad.Text = "615"
                Respuestas.Enqueue("Yes")
                Pulsar(f.tbaPrincipal, 13)
            End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomCiu WHERE NomCiu_Cve = '615'")))
    End Sub

    <Fact>
    Public Sub Clasificaciones_AltaCambioBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' A leftover employee 61601 would already hold classification 616. It would clash with the
        ' insert that CatalogoSimple runs and would block its final delete.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61601'")
        CatalogoSimple(Of frmNom_AltaClasif, frmNom_ConsultarClasif)(Sub() m.mnuAltClaCon.PerformClick(), Sub() m.mnuRepClaCon.PerformClick(),
            "NomCla", "NomCla_Cve", "NomCla_Des", "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_ClaCon) VALUES ('61601', '616')", "DELETE FROM NomEmp WHERE NomEmp_Cve = '61601'")
    End Sub

    <Fact>
    Public Sub Grupos_AltaCambioBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The same applies to group 616 and employee 61701.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve = '61701'")
        CatalogoSimple(Of frmNom_AltaGrupos, frmNom_ConsultarGrupos)(Sub() m.mnuAltGpo.PerformClick(), Sub() m.mnuRepGpo.PerformClick(),
            "NomGpo", "NomGpo_Cve", "NomGpo_Des", "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Gpo) VALUES ('61701', '616')", "DELETE FROM NomEmp WHERE NomEmp_Cve = '61701'")
    End Sub

    <Fact>
    Public Sub CentrosDeCosto_AltaCambioBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Here the row that uses cost centre 616 is department 616, so that is what gets cleared.
        Ejecutar(BDNom, "DELETE FROM NomDep WHERE NomDep_Cve = '616'")
        CatalogoSimple(Of frmNom_AltaCenCosto, frmNom_ConsultarCenCosto)(Sub() m.mnuAltCenCto.PerformClick(), Sub() m.mnuRepCenCto.PerformClick(),
            "NomCec", "NomCec_Clave", "NomCec_Nombre", "INSERT INTO NomDep (NomDep_Cve, NomDep_Cec) VALUES ('616', '616')", "DELETE FROM NomDep WHERE NomDep_Cve = '616'")
    End Sub

    <Fact>
    Public Sub Bancos_AltaCambioBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Bank number 61 is reserved for this test.
        Ejecutar(BDNom, "DELETE FROM NomBan WHERE NomBan_Num = '61'")
        Abrir(Of frmNom_AltaBancos)(Sub() m.mnuAltaBancos.PerformClick(),
            Sub(f)
                ' The cheque layout the form requires, where it looks for it.
                Dim strPF As String = CStr(GetType(frmNom_AltaBancos).GetField("strPF", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                ' TrimStart drops a leading backslash from strDirSie, so that on Windows
                ' Path.Combine does not treat that segment as rooted and discard strPF.
                Dim strDirSie As String = CStr(GetType(frmNom_AltaBancos).GetField("strDirSie", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                Dim rpt As String = IO.Path.Combine(strPF, strDirSie.TrimStart("\"c), "Nomina", "Reps", "Cheque001.rpt")
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(rpt))
                ' The file is written empty; the test needs only that it exists at that path.
                IO.File.WriteAllText(rpt, "")
                f.txtBan.Text = "61"
                f.txtCveSat.Text = "002"
                f.txtNom.Text = "BANCO PRUEBA"
                f.txtSuc.Text = "CENTRO"
                f.txtCtaBan.Text = "0011223344"
                f.txtFol.Text = "100"
                ' Cheque format 001 is what names Cheque001.rpt in the path built above.
                f.txtForChe.Text = "001"
                ' Two folio digits is below the minimum of three, so the first save is refused
                ' with the message asserted below; 6 is then accepted.
                f.txtDig.Text = "2"
                ' Stored as NomBan_MaxMov, checked as 50 below.
                f.nudMaxMov.Value = 50
                Pulsar(f.tbaPrincipal, 8)
                Assert.Equal("El número de dígitos del folio, debe ser al menos de 3", f.ErrorProv.GetError(f.txtDig))
                f.txtDig.Text = "6"
                Pulsar(f.tbaPrincipal, 8)
                ' Retyping the number reloads the bank. The save after changing the branch updates
                ' it, as the NORTE assert checks.
                f.txtBan.Text = "61"
                Assert.Equal("BANCO PRUEBA", f.txtNom.Text.Trim())
                f.txtSuc.Text = "NORTE"
                Pulsar(f.tbaPrincipal, 8)
            End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomBan WHERE NomBan_Num = '61'").Rows(0)
        Assert.Equal("NORTE", CStr(r("NomBan_Suc")).Trim())
        Assert.Equal("001", CStr(r("NomBan_Che")).Trim())
        Assert.Equal("0011223344", CStr(r("NomBan_CtaBco")).Trim())
        Assert.Equal("002", CStr(r("NomBan_SatCveBco")).Trim())
        Assert.Equal(6, CInt(r("NomBan_DigFol")))
        Assert.Equal(50, CInt(r("NomBan_MaxMov")))
        Abrir(Of frmNom_ConsultarBancos)(Sub() m.mnuRepBan.PerformClick(),
            Sub(f)
                ' The name prefix narrows the report to bank 61; the banks report's key column is
                ' aNum.
                f.txtNombre.Text = "BANCO PRU"
                Assert.Equal({"61"}, Claves(Reporte(f.tbaPrincipal), "aNum"))
            End Sub)
        Abrir(Of frmNom_AltaBancos)(Sub() m.mnuAltaBancos.PerformClick(),
            Sub(f)
                f.txtBan.Text = "61"
                Respuestas.Enqueue("Yes")
                ' Button 12 deletes once the queued Yes answers the question.
                Pulsar(f.tbaPrincipal, 12)
            End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomBan WHERE NomBan_Num = '61'")))
    End Sub

    <Fact>
    Public Sub Empleados_AltaCambioDeSueldoBajaYReporte()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Empleado is called for its side effect of creating the 610 catalogue rows that the new
        ' employee references. Employee 61800 itself is deleted a few steps later.
        Empleado("61800")
        ' The IMSS cap (25 UMAs) that txtSueInt checks against: the IMSS table row and the UMA of the parameters.
        Ejecutar(BDNom, "UPDATE NomIms SET NomIms_ToEm = 25 WHERE NomIms_Cve = '0001'")
        ' The cap is 25 × 113.14 = 2828.50 a day, so the integrated salaries 525 and 630 typed
        ' below stay under it.
        mdecUma = 113.14D
        ' NomAbm rows from an earlier run are cleared too, so that the movement counts below start
        ' from zero.
        Ejecutar(BDNom, "DELETE FROM NomEmp WHERE NomEmp_Cve IN ('61800', '61801')")
        Ejecutar(BDNom, "DELETE FROM NomAbm WHERE NomAbm_Emp = '61801'")
        Ejecutar(BDNom, "DELETE FROM NomPue WHERE NomPue_Cve = '618'")
        ' Position 618 pays 500. Typing 618 into txtPue fills txtSuePer with 500.00, as asserted
        ' below.
        Insertar(BDNom, "NomPue", "NomPue_Cve", "618", "NomPue_Des", "OPERADOR", "NomPue_Sue", 500D, "NomPue_Hrs", 8D, "NomPue_Bas", "0", "NomPue_Can", 1D)
        Abrir(Of frmNom_AltaEmpleados)(Sub() m.mnuAltEmp.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "61801"
                f.txtTipReg.Text = "02" : f.txtTipCto.Text = "01" : f.cstrNombreEstado.Text = "JAL"
                f.txtPat.Text = "PRUEBA" : f.txtMat.Text = "ONCE" : f.txtRfc.Text = "PUOA800101AAA"
                ' Every reference except the position points at the 610 rows that Empleado
                ' ensured.
                f.txtCiu.Text = "610" : f.txtCiuNac.Text = "610"
                f.txtPue.Text = "618" : f.txtDep.Text = "610" : f.txtGpo.Text = "610" : f.txtClaCon.Text = "610"
                Assert.Equal("500.00", f.txtSuePer.Text)
                f.dtpFecIng.Value = New Date(2026, 1, 5)
                f.cmbSex.SelectedIndex = 1
                ' Leaving the integrated salary box runs its checks, including the comparison with
                ' the cap set above.
                f.txtSueInt.Text = "525" : Salir(f.txtSueInt)
                ' Saved once the name asked for is filled in.
                Pulsar(f.tbaPrincipal, 10)
                ' The given name is still empty at the first save, so its box is flagged; the
                ' second save, with ANA, is the one the database asserts read.
                Assert.Equal("Este campo requiere información", f.ErrorProv.GetError(f.txtNom))
                f.txtNom.Text = "ANA"
                Pulsar(f.tbaPrincipal, 10)
            End Sub)
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomEmp WHERE NomEmp_Cve = '61801'").Rows(0)
        Assert.Equal("ANA", CStr(r("NomEmp_Nom")).Trim())
        Assert.Equal("618", CStr(r("NomEmp_Pue")).Trim())
        ' With the position's salary, the basis stays "0". No photo was chosen, so NomEmp_CmbImg
        ' is NULL.
        Assert.Equal("0", CStr(r("NomEmp_CmbBasSue")).Trim())
        Assert.Equal(500D, CDec(r("NomEmp_SuePer")))
        Assert.Equal(525D, CDec(r("NomEmp_SueInt")))
        Assert.Equal("02", CStr(r("NomEmp_SatRegCon")).Trim())
        Assert.Equal("JAL", CStr(r("NomEmp_SatEntFed")).Trim())
        Assert.True(IsDBNull(r("NomEmp_CmbImg")))
        ' Ordered by NomAbm_Con, the first movement is the hire. It has status "0", the hire date
        ' and the integrated salary 525.
        Dim abm As DataTable = Consulta(BDNom, "SELECT * FROM NomAbm WHERE NomAbm_Emp = '61801' ORDER BY NomAbm_Con")
        Assert.Equal(1, abm.Rows.Count)
        Assert.Equal("0", CStr(abm.Rows(0)("NomAbm_Sta")))
        Assert.Equal(New Date(2026, 1, 5), CDate(abm.Rows(0)("NomAbm_FecMov")))
        Assert.Equal(525D, CDec(abm.Rows(0)("NomAbm_SueInt")))

        ' A personal salary and a new integrated salary: a salary-change row dated by dtpFecMod.
        Abrir(Of frmNom_AltaEmpleados)(Sub() m.mnuAltEmp.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "61801"
                Assert.Equal("PRUEBA", f.txtPat.Text)
                Assert.Equal("500.00", f.txtSuePer.Text)
                ' Index 1 switches to a personal salary, stored as NomEmp_CmbBasSue "1".
                f.cmbBasSue.SelectedIndex = 1
                f.txtSuePer.Text = "600" : Salir(f.txtSuePer)
                ' A new daily salary with the integrated salary left as it was is flagged.
                Salir(f.txtSueInt)
                Assert.Equal("Si modificó el salario diario, debe modificar el salario integrado", f.ErrorProv.GetError(f.txtSueInt))
                f.txtSueInt.Text = "630" : Salir(f.txtSueInt)
                ' A modification dated on the hire day is refused; a later date is accepted and
                ' becomes the movement's date.
                f.dtpFecMod.Value = New Date(2026, 1, 5)
                Pulsar(f.tbaPrincipal, 10)
                Assert.StartsWith("La fecha de modificación debe ser posterior", f.ErrorProv.GetError(f.dtpFecMod))
                f.dtpFecMod.Value = New Date(2026, 2, 1)
                Pulsar(f.tbaPrincipal, 10)
            End Sub)
        r = Consulta(BDNom, "SELECT * FROM NomEmp WHERE NomEmp_Cve = '61801'").Rows(0)
        Assert.Equal("1", CStr(r("NomEmp_CmbBasSue")).Trim())
        Assert.Equal(600D, CDec(r("NomEmp_SuePer")))
        ' The second movement, status "2", carries the new daily 600 and integrated 630.
        abm = Consulta(BDNom, "SELECT * FROM NomAbm WHERE NomAbm_Emp = '61801' ORDER BY NomAbm_Con")
        Assert.Equal(2, abm.Rows.Count)
        Assert.Equal("2", CStr(abm.Rows(1)("NomAbm_Sta")))
        Assert.Equal(New Date(2026, 2, 1), CDate(abm.Rows(1)("NomAbm_FecMov")))
        Assert.Equal(600D, CDec(abm.Rows(1)("NomAbm_SueDia")))
        Assert.Equal(630D, CDec(abm.Rows(1)("NomAbm_SueInt")))

        Abrir(Of frmNom_ConsultarEmps)(Sub() m.mnuRepEmp.PerformClick(),
            Sub(f)
                ' Filtering by position 618 leaves only 61801 in the report.
                f.txtPue.Text = "618"
                Dim t As DataTable = Reporte(f.tbaPrincipal)
                Assert.Equal({"61801"}, Claves(t))
                ' The full name joins the given name and both surnames. The sex label follows
                ' cmbSex index 1, and the worker type column shows CONFIANZA.
                Assert.Equal({"ANA PRUEBA ONCE", "MUJER", "CONFIANZA"}, {"aNomc", "aNsex", "aNtra"}.Select(Function(c) CStr(t.Rows(0)(c))).ToArray())
            End Sub)

        Abrir(Of frmNom_AltaEmpleados)(Sub() m.mnuAltEmp.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "61801"
                Respuestas.Enqueue("Yes")
                ' In this form button 6 deletes. Both the employee and its NomAbm movements are
                ' gone afterwards.
                Pulsar(f.tbaPrincipal, 6)
            End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomEmp WHERE NomEmp_Cve = '61801'")))
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM NomAbm WHERE NomAbm_Emp = '61801'")))
    End Sub

    <Fact>
    Public Sub Empleados_ReporteConFotoLlevaLaFotoDeCadaEmpleado()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' The path ends with a separator because file names are appended by plain concatenation,
        ' as the test does on the next lines.
        modPathEmpleados = IO.Path.Combine(Trabajo, "fotos") & IO.Path.DirectorySeparatorChar
        IO.Directory.CreateDirectory(modPathEmpleados)
        ' Three arbitrary bytes; the report column aJpg must carry exactly these bytes.
        IO.File.WriteAllBytes(modPathEmpleados & "61903.jpg", {1, 2, 3})
        ImssAnualesTests.Empleado("61903")
        ' Only the file name is stored on the employee; the folder comes from modPathEmpleados.
        Ejecutar(BDNom, "UPDATE NomEmp SET NomEmp_CmbImg = '61903.jpg' WHERE NomEmp_Cve = '61903'")
        Abrir(Of frmNom_ConsultarEmps)(Sub() m.mnuRepEmp.PerformClick(),
            Sub(f)
                f.chkRepImg.Checked = True
                Assert.Equal(New Byte() {1, 2, 3}, Reporte(f.tbaPrincipal).Select("aCve = '61903'")(0)("aJpg"))
            End Sub)
    End Sub

    <Fact>
    Public Sub Empleados_LasBusquedasLlenanLasClavesYCerrarSinElegirNoCambiaNada()
        Dim m As frmNom_MenuPrincipal = Sesion()
        modStaRep = 0
        ' Four catalogues each get a row with key 619 and a distinct description, so each lookup
        ' can be filtered down to it.
        For Each t As String() In {({"NomPue", "NomPue_Cve", "NomPue_Des", "PUESTO BUSQUEDA"}), ({"NomDep", "NomDep_Cve", "NomDep_Des", "DEPTO BUSQUEDA"}),
                                   ({"NomCla", "NomCla_Cve", "NomCla_Des", "CLASIF BUSQUEDA"}), ({"NomGpo", "NomGpo_Cve", "NomGpo_Des", "GRUPO BUSQUEDA"})}
            Ejecutar(BDNom, "DELETE FROM " & t(0) & " WHERE " & t(1) & " = '619'")
            Insertar(BDNom, t(0), t(1), "619", t(2), t(3))
        Next
        ' A photo file name is set for 61901, but no such file is written to the employees'
        ' folder.
        Empleado("61901", "NomEmp_Nom", "BETO", "NomEmp_CmbBasSue", "1", "NomEmp_CmbUniBas", "0", "NomEmp_CmbImg", "61901.jpg")
        Abrir(Of frmNom_AltaEmpleados)(Sub() m.mnuAltEmp.PerformClick(),
            Sub(f)
                ' The employee lookup, filtered by BETO, returns 61901 and loads its record into
                ' the form.
                Dentro(Of frmNom_ConsultarEmps)(Sub() f.mnuConEmp.PerformClick(), Sub(c) Elegir(c, "BETO"))
                Assert.Equal("61901", f.txtEmp.Text)
                Assert.Equal("BETO", f.txtNom.Text)
                ' A photo that is not in the employees' folder leaves the picture blank.
                Assert.Null(f.picEmp.Image)
                ' Each lookup fills its key box with 619; the position lookup also shows the
                ' description in lblPue.
                Dentro(Of frmNom_ConsultarPuestos)(Sub() f.mnuConPue.PerformClick(), Sub(c) Elegir(c, "PUESTO BUSQ"))
                Dentro(Of frmNom_ConsultarDeptos)(Sub() f.mnuConDep.PerformClick(), Sub(c) Elegir(c, "DEPTO BUSQ"))
                Dentro(Of frmNom_ConsultarClasif)(Sub() f.mnuConCla.PerformClick(), Sub(c) Elegir(c, "CLASIF BUSQ"))
                Dentro(Of frmNom_ConsultarGrupos)(Sub() f.mnuConGpo.PerformClick(), Sub(c) Elegir(c, "GRUPO BUSQ"))
                Assert.Equal({"619", "619", "619", "619"}, {f.txtPue.Text, f.txtDep.Text, f.txtClaCon.Text, f.txtGpo.Text})
                Assert.Equal("PUESTO BUSQUEDA", f.lblPue.Text)
                ' Dentro with no action only closes the lookup, so the key typed before it, 610,
                ' must stay.
                f.txtPue.Text = "610"
                Dentro(Of frmNom_ConsultarPuestos)(Sub() f.mnuConPue.PerformClick())
                Assert.Equal("610", f.txtPue.Text)
            End Sub)
        Abrir(Of frmNom_AltaEmpleados)(Sub() m.mnuAltEmp.PerformClick(),
            Sub(f)
                ' Closing the employee lookup without choosing leaves the key box empty.
                Dentro(Of frmNom_ConsultarEmps)(Sub() f.mnuConEmp.PerformClick())
                Assert.Equal("", f.txtEmp.Text)
                ' Asignar número, Cancelar and Asignar again on the same screen.
                f.mnuAsigEmp.PerformClick()
                ' Button 8 is pressed between the two assignments; the second Asignar must still
                ' fill the key.
                Pulsar(f.tbaPrincipal, 8)
                f.mnuAsigEmp.PerformClick()
                ' The assigned key has five characters, the same length as the employee keys used
                ' throughout these tests.
                Assert.Equal(5, f.txtEmp.Text.Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub Empleados_ConNominaAplicadaNoSeBorraYLaBajaDejaSuMovimiento()
        Dim m As frmNom_MenuPrincipal = Sesion()
        ' Employee 61902 is written directly with its hire data and salaries. A hire movement and
        ' a NomNom row with Sta "1" follow.
        Empleado("61902", "NomEmp_Nom", "CARLA", "NomEmp_ApePat", "PRUEBA", "NomEmp_Rfc", "PUCA800101AAA", "NomEmp_SatRegCon", "02",
                 "NomEmp_TipCto", "01", "NomEmp_SatEntFed", "JAL", "NomEmp_CmbBasSue", "1", "NomEmp_CmbUniBas", "0",
                 "NomEmp_FecIng", New Date(2026, 1, 5), "NomEmp_SuePer", 400D, "NomEmp_SueInt", 420D)
        Ejecutar(BDNom, "DELETE FROM NomAbm WHERE NomAbm_Emp = '61902'")
        Ejecutar(BDNom, "DELETE FROM NomNom WHERE NomNom_Emp = '61902'")
        Insertar(BDNom, "NomAbm", "NomAbm_Emp", "61902", "NomAbm_Sta", "0", "NomAbm_FecMov", New Date(2026, 1, 5), "NomAbm_SueDia", 400D, "NomAbm_SueInt", 420D)
        Insertar(BDNom, "NomNom", "NomNom_Emp", "61902", "NomNom_Sta", "1", "NomNom_Fec2", New Date(2026, 1, 15))
        Abrir(Of frmNom_AltaEmpleados)(Sub() m.mnuAltEmp.PerformClick(),
            Sub(f)
                f.txtEmp.Text = "61902"
                ' Button 6 deletes. The NomNom row with Sta "1" makes the form refuse, with the
                ' message asserted.
                Pulsar(f.tbaPrincipal, 6)
                Assert.True(Mostrado("tiene nómina aplicada"))
                f.txtEmp.Text = "61902"
                ' chkBaj and dtpFecBaj record a termination; one dated before the hire date is
                ' refused on dtpFecBaj.
                f.chkBaj.Checked = True
                f.dtpFecBaj.Value = New Date(2026, 1, 2)
                Pulsar(f.tbaPrincipal, 10)
                Assert.Equal("La fecha de baja es anterior a la fecha de ingreso", f.ErrorProv.GetError(f.dtpFecBaj))
                f.dtpFecBaj.Value = New Date(2026, 1, 31)
                ' Cause index 2 is stored as NomAbm_CauBaj 2 on the new movement.
                f.cmbCauBaj.SelectedIndex = 2
                Pulsar(f.tbaPrincipal, 10)
            End Sub)
        ' The save marks the employee with NomEmp_StaBaj "1" and adds a second NomAbm row with
        ' status "1" and the termination date.
        Dim r As DataRow = Consulta(BDNom, "SELECT * FROM NomEmp WHERE NomEmp_Cve = '61902'").Rows(0)
        Assert.Equal("1", CStr(r("NomEmp_StaBaj")))
        Assert.Equal(New Date(2026, 1, 31), CDate(r("NomEmp_FecBaj")))
        Dim abm As DataTable = Consulta(BDNom, "SELECT * FROM NomAbm WHERE NomAbm_Emp = '61902' ORDER BY NomAbm_Con")
        Assert.Equal(2, abm.Rows.Count)
        Assert.Equal("1", CStr(abm.Rows(1)("NomAbm_Sta")))
        Assert.Equal(New Date(2026, 1, 31), CDate(abm.Rows(1)("NomAbm_FecMov")))
        Assert.Equal(2, CInt(abm.Rows(1)("NomAbm_CauBaj")))
    End Sub

    ''' <summary>Clasificaciones, Grupos and Centros de costo share one shape: key 616, description, no delete while in use.</summary>
    Private Shared Sub CatalogoSimple(Of TA As Form, TC As Form)(alta As Action, rep As Action, tabla As String, colCve As String, colDes As String, usar As String, liberar As String)
        ' Key 616 is cleared first so that the first save is an insert.
        Ejecutar(BDNom, "DELETE FROM " & tabla & " WHERE " & colCve & " = '616'")
        Abrir(Of TA)(alta,
            Sub(f)
                ' Controls are found by name because TA and TC are only known as Form. Each
                ' catalogue form must have txtCve, txtDesc and tbaPrincipal, and each lookup must
                ' have txtNombre.
                Dim txtCve As Control = f.Controls.Find("txtCve", True)(0), txtDesc As Control = f.Controls.Find("txtDesc", True)(0)
                Dim barra As ToolBar = CType(f.Controls.Find("tbaPrincipal", True)(0), ToolBar)
                txtCve.Text = "616"
                txtDesc.Text = "CATALOGO PRUEBA"
                ' In these three forms button 4 saves and button 8 deletes.
                Pulsar(barra, 4)
                txtCve.Text = "616"
                Assert.Equal("CATALOGO PRUEBA", txtDesc.Text)
                txtDesc.Text = "CATALOGO CAMBIADO"
                Pulsar(barra, 4)
                ' usar inserts a row in another table that references key 616, so the delete below
                ' is refused.
                Ejecutar(BDNom, usar)
                txtCve.Text = "616"
                Pulsar(barra, 8)
                Assert.True(Mostrado("No se permite la baja"))
            End Sub)
        ' Read after the form closes, the stored description is the changed one, showing that the
        ' second save updated the row.
        Assert.Equal("CATALOGO CAMBIADO", CStr(Escalar(BDNom, "SELECT " & colDes & " FROM " & tabla & " WHERE " & colCve & " = '616'")).Trim())
        Abrir(Of TC)(rep,
            Sub(f)
                Dim barra As ToolBar = CType(f.Controls.Find("tbaPrincipal", True)(0), ToolBar)
                ' As with positions, Insertar is disabled when the lookup is opened from the
                ' report menu.
                Assert.False(barra.Buttons(4).Enabled)
                f.Controls.Find("txtNombre", True)(0).Text = "CATALOGO CAMB"
                Assert.Equal({"616"}, Claves(Reporte(barra)))
            End Sub)
        ' liberar removes the referencing row, so the final delete, confirmed by the queued Yes,
        ' leaves no row with key 616.
        Ejecutar(BDNom, liberar)
        Abrir(Of TA)(alta,
            Sub(f)
                f.Controls.Find("txtCve", True)(0).Text = "616"
                Respuestas.Enqueue("Yes")
                Pulsar(CType(f.Controls.Find("tbaPrincipal", True)(0), ToolBar), 8)
            End Sub)
        Assert.Equal(0, CInt(Escalar(BDNom, "SELECT COUNT(*) FROM " & tabla & " WHERE " & colCve & " = '616'")))
    End Sub
End Class
