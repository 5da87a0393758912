' Handles the filter fields and helper queries of the payroll receipt query form. Each key box
' (txtCve, txtCla, txtDep, txtPue, txtGpo, txtEmp) accepts digits only and left-pads with zeros on
' Enter or Down. Once a box holds a full-length code, the code is checked against the database, or
' the folio is loaded, and the grid is refreshed through Procesa_grid. The lookup menus open modal
' dialogs and read the chosen key back from a module variable, and writing that key into a box
' runs the same TextChanged path. The helper routines pass values through shared form fields
' rather than parameters: strTipD/strPosD go to Calcular_DiasTrab, which returns decSub, and
' strSum goes to cmdSum, which fills decSum. The bLoad flag silences every TextChanged handler
' while the form is loading.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    'La siguiente declaración es obligatoria para el Diseñador de Windows Forms

#End Region

    ''' <summary>
    ''' Loads the rows selected by strSub into table "tabSub" of dasSub and exposes them through
    ''' davSub, opening and closing cnnBDNomSub itself.
    ''' </summary>
    Private Sub Exhibir_Subsidio()
        Dim exc As System.Exception
        Try ' Exhibe el subsidio
            dasSub.Clear() 'Esta instrucción siempre debe ejecutarse antes de llenar el component
            'parte del data adapter.
            cnnBDNomSub.ConnectionString = modstrcnnBDNom
            ' The connection string is assigned again before every Open, so the same connection
            ' object can be opened on each call after it was disposed in Finally.
            cnnBDNomSub.Open()
            dapSub.SelectCommand = New System.Data.SqlClient.SqlCommand(strSub, cnnBDNomSub)
            dapSub.Fill(dasSub, "tabSub")
            davSub = New DataView
            ' davSub ends up as the table's DefaultView, so it shares rows and filter state with
            ' dasSub.Tables("tabSub").
            davSub = dasSub.Tables("tabSub").DefaultView

        Catch exc
            MessageBox.Show(exc.Message)
        Finally
            ' Finally runs on success and on error, so the adapter and connection are released on
            ' both paths.
            dapSub.Dispose()
            cnnBDNomSub.Close()
            cnnBDNomSub.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strSum against cnnBDNomSum, which this method does not open, and stores the scalar in
    ''' decSum. Any exception, whether from the query or the conversion, leaves decSum at 0.
    ''' </summary>
    Private Sub Calcular_TotalPercep()
        cmdSum = New SqlCommand(strSum, cnnBDNomSum)
        Try
            decSum = cmdSum.ExecuteScalar
        Catch
            decSum = 0
        End Try

    End Sub

    ''' <summary>
    ''' Adds ",05" to the payment method held in mMetPagDes when mMetCal is 2 and the employee's
    ''' rows on this folio include position 26, 28 or 47.
    ''' </summary>
    Private Sub Asignar_MetPagNum()

        'Primero se obtiene el método de pago predeterminado
        strIngr = "SELECT * FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text) & " AND aEmp = " & PreparaStr(strClave) & " AND aTip = " & PreparaStr("0") & " AND NOT aPos = " & PreparaStr("94")
        ' Carga_davIngr runs the query just built in strIngr, and davIngr is read below, so
        ' strIngr must be set first.
        Carga_davIngr()

        ' When mMetCal is not 2, mMetPagDes and strMetPag are left untouched.
        If mMetCal = 2 Then

            strMetPag = mMetPagDes

            ' On an empty davIngr the loop body never runs, and strMetPag stays equal to
            ' mMetPagDes.
            For intJ = 0 To davIngr.Count - 1
                Select Case davIngr(intJ)("aPos").ToString
                    Case "26", "28", "47"
                        ' Worked example: with mMetPagDes = "03" and a row whose aPos is "28",
                        ' strMetPag and mMetPagDes both become "03,05" and the loop stops at that
                        ' row. Because mMetPagDes itself is updated, another call that finds such
                        ' a row appends ",05" to the already-extended value.
                        strMetPag = mMetPagDes & ",05"
                        mMetPagDes = strMetPag
                        Exit For
                End Select

                ' For a row that does not match, strMetPag is reset to the unchanged mMetPagDes.
                strMetPag = mMetPagDes
            Next
            mMetPagDes = strMetPag
        End If

    End Sub

    ''' <summary>
    ''' Totals the aCan quantities of several type-0 positions into mdecDiasTrab. Each lookup sets
    ''' strTipD/strPosD and then calls Calcular_DiasTrab, which leaves its value in decSub, so each
    ''' assignment pair must come right before its call.
    ''' </summary>
    Private Sub Leer_DiasPagados()
        ' Assigning Nothing to a numeric field gives its default, zero, so the sum starts from 0.
        mdecDiasTrab = Nothing
        Select Case strCmbUni
            Case "0" ' Si se paga por períodos de 15 ó 24 días
                strTipD = "0" : strPosD = "01" 'Se localizan las percepciones generadas por días corridos
                Calcular_DiasTrab()
                mdecDiasTrab = mdecDiasTrab + decSub
                strTipD = "0" : strPosD = "02" 'Se localizan las percepciones generadas por días no laborables
                Calcular_DiasTrab()
                mdecDiasTrab = mdecDiasTrab + decSub
            ' In hour mode, positions 01 and 02 hold hours. Each is divided by decHorPorDia to get
            ' days. Example: 40 hours at 8 hours per day adds 5.
            Case "1" ' Si se paga por horas
                strTipD = "0" : strPosD = "01"  'Se localizan las percepciones generadas por días corridos
                Calcular_DiasTrab()
                ' Nothing here compares against zero. With no hours per day the quantity counts as
                ' 0 rather than dividing by zero.
                If decHorPorDia = Nothing Then
                    decSub = Nothing
                Else
                    decSub = decSub / decHorPorDia
                End If
                mdecDiasTrab = mdecDiasTrab + decSub
                strTipD = "0" : strPosD = "02" 'Se localizan las percepciones generadas por días no laborables
                Calcular_DiasTrab()
                If decHorPorDia = Nothing Then
                    decSub = Nothing
                Else
                    decSub = decSub / decHorPorDia
                End If
                mdecDiasTrab = mdecDiasTrab + decSub
        End Select
        ' Positions 04 and 11 are added for every strCmbUni value, undivided. A value other than
        ' "0" or "1" adds only these two. Example in hour mode: 40h and 16h at 8h/day plus 1 and 0
        ' gives 5 + 2 + 1 + 0 = 8.
        strTipD = "0" : strPosD = "04" 'Se localizan las percepciones generadas por días descansados
        Calcular_DiasTrab()
        mdecDiasTrab = mdecDiasTrab + decSub
        strTipD = "0" : strPosD = "11" 'Se localizan las percepciones generadas por días laborados en 2o turno
        Calcular_DiasTrab()
        mdecDiasTrab = mdecDiasTrab + decSub
    End Sub

    ''' <summary>
    ''' Fetches aCan for folio txtCve.Text, employee strClave and the type/position in
    ''' strTipD/strPosD into decSub. When no row matches, ExecuteScalar returns Nothing, which
    ''' converts to zero.
    ''' </summary>
    Private Sub Calcular_DiasTrab()
        Dim exc As InvalidCastException
        strSum = "SELECT aCan FROM vwNom WHERE aFolNom = " & PreparaStr(txtCve.Text) & " and aEmp = " & PreparaStr(strClave) & " and aTip = " & PreparaStr(strTipD) & " AND aPos = " & PreparaStr(strPosD)
        ' cnnBDNomEmp2 is not opened here. It must already be open; a failed command is raised to
        ' the caller.
        cmdSum = New SqlCommand(strSum, cnnBDNomEmp2)
        ' Only InvalidCastException is absorbed, so a stored value that cannot be converted into
        ' decSub counts as 0.
        Try
            decSub = cmdSum.ExecuteScalar
        Catch exc
            decSub = 0
        End Try
    End Sub

    ''' <summary>
    ''' Clears the view's filter, rebinds the grid, and marks each row's aFil as "1" when its aCve
    ''' equals strCveEmp1 or strCveEmp2, or "0" otherwise.
    ''' </summary>
    Private Sub Grabar_Filtro()
        'Si se cancela la búsqueda
        strFiltro = ""
        ' With an empty RowFilter, davNom.Count covers every row in the table, so every row gets
        ' an aFil value.
        davNom.RowFilter = strFiltro
        grdNom.DataSource = davNom

        For intK = 0 To davNom.Count - 1
            ' Moving the grid's current row to each index in turn leaves the last row current once
            ' the loop ends. With no rows the loop does nothing.
            grdNom.CurrentRowIndex = intK
            If strCveEmp1 = davNom(grdNom.CurrentRowIndex)("aCve").ToString Or _
                strCveEmp2 = davNom(grdNom.CurrentRowIndex)("aCve").ToString Then
                davNom(grdNom.CurrentRowIndex)("aFil") = "1"
            Else
                davNom(grdNom.CurrentRowIndex)("aFil") = "0"
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fires on every change to the folio box but acts only once its length reaches MaxLength. At
    ''' that point it loads the folio and either shows its data or flags the box with an error.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' bLoad is true while the form is filling its controls, which keeps programmatic text
        ' assignments from triggering database work.
        If bLoad = True Then Exit Sub
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Nom()
            ' bolExisteFolNom is the flag read after Leer_Nom and decides which branch runs.
            If bolExisteFolNom = True Then 'Si existe el FolNom
                Exhibe_grid()
                carga_Vista()
                ErrorProv.SetError(txtCve, "")
                ' Verificar_Folio runs only in the found branch here. A missing folio leaves the
                ' toolbar buttons as they were.
                Verificar_Folio()
                modClaveNom = txtCve.Text
                txtNombre.Focus()
            Else ' Si no existe el folio de nómina
                Beep()
                ErrorProv.SetError(txtCve, "No existe el folio de nómina")
                txtCve.Focus()
            End If
            ' Runs in both branches, so the quick employee lookup button always follows davEmp's
            ' current row count.
            Verificar_Cdx()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down left-pads a non-empty folio with zeros to 8 characters, e.g. "123" becomes
    ''' "00000123". The new text fires TextChanged, which does the lookup once the length equals
    ''' MaxLength.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Len returns an Integer that VB treats as a Boolean here: any non-zero length counts
            ' as non-empty.
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(8 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the folio box numeric. Digits and control characters such as Backspace pass through
    ''' the empty branch. Enter, Tab, Escape and every other key are marked handled so they never
    ''' reach the text.
    ''' </summary>
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates a full-length txtCla against the database through Leer_Cla and bolExisteCla. On
    ''' success it moves focus to txtDep and refreshes the grid.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtCla.Text) = txtCla.MaxLength Then
            strCveCla = txtCla.Text
            cnnBDNomCla.ConnectionString = modstrcnnBDNom
            ' The connection is opened only around Leer_Cla and released right after, and its
            ' connection string is assigned again before each Open.
            cnnBDNomCla.Open()
            Leer_Cla()
            cnnBDNomCla.Close()
            cnnBDNomCla.Dispose()
            ' An unknown code exits before Procesa_grid, so the grid keeps its previous contents.
            If bolExisteCla = False Then
                Beep()
                ErrorProv.SetError(txtCla, "No existe la clasificación")
                txtCla.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCla, "")
                txtDep.Focus()
            End If
        End If
        ' Reached for partial or cleared text as well as for a valid full code, so the grid
        ' refreshes while the user types.
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Pads a non-empty classification to 3 digits, e.g. "7" becomes "007". The txtDep, txtPue and
    ''' txtGpo handlers follow the same 3-digit rule.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCla.Text) Then
                txtCla.Text = StrDup(3 - Len(txtCla.Text), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as txtCla_TextChanged, using Leer_Dep and bolExisteDep. Focus then moves to
    ''' txtPue, so entry runs txtCla → txtDep → txtPue → txtGpo → txtNombre.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtDep.Text) = txtDep.MaxLength Then
            strCveDep = txtDep.Text
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            Leer_Dep()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
            If bolExisteDep = False Then
                Beep()
                ErrorProv.SetError(txtDep, "No existe el departamento")
                txtDep.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtDep, "")
                txtPue.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtDep.Text) Then
                txtDep.Text = StrDup(3 - Len(txtDep.Text), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub

    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape or Up steps focus back one field, the reverse of the forward entry order.
    ''' </summary>
    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same validation flow, using Leer_Pue and bolExistePue against cnnBDNomPue. Focus then
    ''' advances to txtGpo.
    ''' </summary>
    Private Sub txtPue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPue.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtPue.Text) = txtPue.MaxLength Then
            strCvePue = txtPue.Text
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            Leer_Pue()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
            If bolExistePue = False Then
                Beep()
                ErrorProv.SetError(txtPue, "No existe el puesto")
                txtPue.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtPue, "")
                txtGpo.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    Private Sub txtPue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPue.Text) Then
                txtPue.Text = StrDup(3 - Len(txtPue.Text), "0") & txtPue.Text
            Else
                txtPue.Focus()
            End If
        End If
    End Sub

    Private Sub txtPue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPue.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtDep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same validation flow, using Leer_Gpo and bolExisteGpo. Focus then ends the chain at
    ''' txtNombre.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            strCveGpo = txtGpo.Text
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            Leer_Gpo()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtGpo, "")
                txtNombre.Focus()
            End If
        End If
        Procesa_grid()
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The name filter has no length check or lookup, so the grid refreshes on every keystroke.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then Exit Sub
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' The employee key is not looked up in the database. Reaching full length only clears its
    ''' error and moves focus to txtNombre, and the grid refreshes on every change.
    ''' </summary>
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad = True Then Exit Sub
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            ErrorProv.SetError(txtEmp, "")
            txtNombre.Focus()
        End If
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Pads a non-empty employee key to 5 digits, e.g. "42" becomes "00042". An empty box sends
    ''' focus to txtNombre instead.
    ''' </summary>
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) Then
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            Else
                txtNombre.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The employee lookup dialog returns its choice through modClaveEmp. An empty value means
    ''' nothing was chosen. Otherwise, setting txtEmp.Text runs txtEmp_TextChanged and refreshes the
    ''' grid.
    ''' </summary>
    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarEmps As New frmNom_ConsultarEmps
        frmNom_ConsultarEmps.ShowDialog()
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Also handles CurrentCellChanged, so moving with the keyboard highlights the whole row too.
    ''' -1 means the grid has no current row.
    ''' </summary>
    Private Sub grdEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.Click, grdEmp.CurrentCellChanged
        If grdEmp.CurrentRowIndex <> -1 Then
            grdEmp.Select(grdEmp.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Asigna_campos runs while the form is still open, before Close, so it can still read the
    ''' grid's current row.
    ''' </summary>
    Private Sub grdEmp_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEmp.DoubleClick
        If grdEmp.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' modStaRep is reset to 0 before the folio lookup dialog opens. A returned folio is written
    ''' into txtCve, which triggers the lookup in txtCve_TextChanged.
    ''' </summary>
    Private Sub mnuConNom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConNom.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        Dim frmNom_ConsultarNominas As New frmNom_ConsultarNominas
        frmNom_ConsultarNominas.ShowDialog()
        If modClaveNom = "" Then
            ' With no folio chosen, the toolbar is refreshed from the current bolExisteFolNom
            ' value.
            Verificar_Folio()
            txtCve.Focus()
        Else
            txtCve.Text = modClaveNom
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarClasif As New frmNom_ConsultarClasif
        frmNom_ConsultarClasif.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarDeptos As New frmNom_ConsultarDeptos
        frmNom_ConsultarDeptos.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConPue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarPuestos As New frmNom_ConsultarPuestos
        frmNom_ConsultarPuestos.ShowDialog()
        If modClavePue = "" Then
            txtPue.Focus()
        Else
            txtPue.Text = modClavePue
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmNom_ConsultarGrupos As New frmNom_ConsultarGrupos
        frmNom_ConsultarGrupos.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Toolbar button 10 is enabled only while davEmp has at least one row.
    ''' </summary>
    Private Sub Verificar_Cdx()
        Select Case davEmp.Count
            Case Is > 0 'Si hay registros en la consulta
                tbaPrincipal.Buttons(10).Enabled = True 'Se habilita el botón de consulta rápida de empleados
            Case Else
                tbaPrincipal.Buttons(10).Enabled = False 'Se deshabilita el botón de consulta rápida de empleados
        End Select
    End Sub

    ''' <summary>
    ''' Button 6 follows whether the folio exists. Button 8 is changed only when modTipNom is 2; for
    ''' any other type it keeps its current state.
    ''' </summary>
    Private Sub Verificar_Folio()
        If bolExisteFolNom = True Then
            tbaPrincipal.Buttons(6).Enabled = True 'Se habilita el botón buscar
            Select Case modTipNom
                Case 2 'especial
                    tbaPrincipal.Buttons(8).Enabled = True 'Botón de generar nómina
                Case Else
            End Select
        Else
            tbaPrincipal.Buttons(6).Enabled = False  'Se inhabilita el botón buscar
            Select Case modTipNom
                Case 2 'especial
                    tbaPrincipal.Buttons(8).Enabled = False  'Botón de generar nómina
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Turns decTotTot into text through claImpTxt. The amount goes in as a Double with currency
    ''' "P" and an empty result string, and after the conversion the result is read back into
    ''' modImptxt with " M.N.)" appended.
    ''' </summary>
    Private Sub Leer_ModImpTxt()
        claImpTxt.Clase_DblImporte = CDbl(decTotTot)
        claImpTxt.Clase_StrImporte = ""
        claImpTxt.Clase_StrMoneda = "P"
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        modImptxt = modImptxt & " M.N.)"
    End Sub

    ''' <summary>
    ''' Recomputes decIng and decEgr as the sums of aIngExt and aEgrExt over the rows davNom
    ''' currently shows, so an active RowFilter limits the totals.
    ''' </summary>
    Private Sub Calcular_TotalesNomina()
        decIng = 0 : decEgr = 0

        For intI = 0 To davNom.Count - 1
            ' Each step has its own Try, so one bad value skips only its own addend. Example:
            ' aIngExt values 100, DBNull and 50 give decIng = 150.
            Try
                dr1 = davNom(intI).Row
            Catch exc As System.Exception
            End Try
            Try
                decIng = decIng + CDec(dr1!aIngExt)
            Catch exc As System.Exception
            End Try
            Try
                decEgr = decEgr + CDec(dr1!aEgrExt)
            Catch exc As System.Exception
            End Try
        Next
    End Sub

End Class
