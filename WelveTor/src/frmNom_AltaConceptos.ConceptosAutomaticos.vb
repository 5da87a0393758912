' Partial form class that keeps a grid of payroll concept rows backed by the DataView davCdx, with
' handlers for editing and saving one row and for deleting the selected row. Two routines seed
' default rows: Crear_IngresosAut for concept "0" and Crear_DeduccionesAut for concept "1". Each
' default row is one strRen code plus the other form-level str/dec fields; each is added through
' Registra_EnGridAut only when bolExisteTab is still False after the existence checks. All methods
' share that form-level state, so the fields must be fully set before each register call. Saving
' from the keyboard or the button passes through the same folio-table check for tipo indexes 1 and
' 2.
Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Limits txtFac to digits, control keys, "." and "-" while typing. Each character is checked
    ''' alone, so "1.2.3" or "5-" can still be typed and reach any later conversion.
    ''' </summary>
    Private Sub txtFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFac.KeyPress
        Select Case e.KeyChar
            ' Enter, Tab and Esc are marked handled so their characters never reach the box; any
            ' action on Enter belongs to KeyDown handlers such as the ones below.
            Case Chr(13), Chr(9), Chr(27)
                e.Handled = True
            Case Else
                ' Char.IsNumber also accepts non-ASCII numeric characters. A letter such as "a"
                ' fails all four tests and reaches the Else branch, which drops it; Backspace
                ' passes as a control character.
                If Char.IsNumber(e.KeyChar) = True Or _
                  Char.IsControl(e.KeyChar) = True _
                  Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enter or the Down arrow commits the percentage typed in txtEspPor to decEspPor and moves
    ''' focus on; no other key stores the value.
    ''' </summary>
    Private Sub txtEspPor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEspPor.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' CDec parses with the current culture. Text that fails, such as "" or "1.2.3"
                ' from the loose key filter, throws, and the Catch turns it into 0, so decEspPor
                ' always holds a number afterwards.
                Me.decEspPor = CDec(Me.txtEspPor.Text)
            Catch ex As Exception
                Me.decEspPor = 0
            End Try
            ' Clears any earlier error mark on the box even when the text fell back to 0.
            ErrorProv.SetError(txtEspPor, "")
            ' Moves the user on to cmbEspSue; this handler does not save anything itself.
            Me.cmbEspSue.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same character filter as txtFac_KeyPress, so the same multi-dot or multi-minus text can get
    ''' through to the CDec call in txtEspPor_KeyDown.
    ''' </summary>
    Private Sub txtEspPor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEspPor.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27)
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or _
                   Char.IsControl(e.KeyChar) = True _
                   Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enter or Down in txtEspFij, the last entry field, stores decEspFij and then tries to save
    ''' the whole row. It applies the same folio rule as btnGrabar_Click before calling
    ''' Proceso_Registrar.
    ''' </summary>
    Private Sub txtEspFij_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEspFij.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Same fallback as in txtEspPor_KeyDown: text that CDec cannot parse leaves
                ' decEspFij at 0. The value is stored even if the folio check below stops the
                ' save.
                Me.decEspFij = CDec(Me.txtEspFij.Text)
            Catch ex As Exception
                Me.decEspFij = 0
            End Try

            ErrorProv.SetError(txtEspFij, "")
            ' Rule: tipo indexes 1 and 2 need cmbFol at some index other than 0. For example, tipo
            ' index 2 with cmbFol index 0 beeps, marks cmbFol, focuses it and returns without
            ' saving. Tipo index 0 or 3 skips the check.
            Select Case Me.cmbTip.SelectedIndex
                Case 1, 2 'Prestamo, Ahorro
                    Select Case cmbFol.SelectedIndex
                        Case 0 'Sin Alguna Tabla folio
                            Beep()
                            ErrorProv.SetError(cmbFol, "Debe seleccionar una tabla de folios (01-25), si el tipo es préstamo o ahorro")
                            cmbFol.Focus()
                            Exit Sub
                    End Select
            End Select

            ' Reached only when the folio rule passed. Focus then goes to btnGrabar, so a further
            ' Enter presses that button.
            Proceso_Registrar()    'Guardar registro
            btnGrabar.Focus()      'Darle el foco 
        End If
    End Sub

    ''' <summary>
    ''' Same character filter as the other numeric boxes. Enter is swallowed here, while
    ''' txtEspFij_KeyDown still sees it and performs the save.
    ''' </summary>
    Private Sub txtEspFij_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEspFij.KeyPress
        Select Case e.KeyChar
            Case Chr(13), Chr(9), Chr(27)
                e.Handled = True
            Case Else
                If Char.IsNumber(e.KeyChar) = True Or _
                         Char.IsControl(e.KeyChar) = True _
                         Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Deletes the grid's current row from davCdx, then refreshes through
    ''' Finalizar_ProcesoRegistrar and shows the remaining row count in lblReg.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        ' CurrentRowIndex is -1 when the grid has no current row; in that case nothing is deleted.
        If Me.grdCdx.CurrentRowIndex <> -1 Then
            ' The grid row index is used directly as the DataView index, so grdCdx must list rows
            ' in the same order as davCdx or the wrong row is removed.
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()    'ACTUALIZAR DATASET
            ' Count is read after the refresh, so the label shows the rows left after the
            ' deletion.
            lblReg.Text = davCdx.Count.ToString
        End If
        ' Set even when nothing was deleted, so the next save after pressing Borrar is handled as
        ' a new row.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Button path for saving the current row. It repeats the folio-table rule of txtEspFij_KeyDown
    ''' and then calls Proceso_Registrar.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Clears a folio error left by an earlier failed attempt, so a mark remains only if this
        ' attempt fails again.
        ErrorProv.SetError(cmbFol, "")
        ' Focus is moved to cmbMod first; if the folio check then fails, focus is moved again to
        ' cmbFol.
        cmbMod.Focus()

        ' Same rule as in txtEspFij_KeyDown: tipo indexes 1 and 2 with cmbFol at index 0 stop here
        ' without saving.
        Select Case Me.cmbTip.SelectedIndex
            Case 1, 2 'Prestamo, Ahorro
                Select Case cmbFol.SelectedIndex
                    Case 0 'Sin Alguna Tabla folio
                        Beep()
                        ErrorProv.SetError(cmbFol, "Debe seleccionar una tabla de folios (01-25), si el tipo es préstamo o ahorro")
                        cmbFol.Focus()
                        Exit Sub
                End Select
        End Select

        ' Called only after the folio check has passed for tipo indexes 1 and 2; any other tipo
        ' index always reaches this call.
        Proceso_Registrar()    'Guardar registro

        ' Runs after Proceso_Registrar returns and clears any error mark on txtRen.
        ErrorProv.SetError(txtRen, "")
    End Sub

    ''' <summary>
    ''' Resets the tipo, folio, mod, PTU and variable-income combos to index 0 and enables or
    ''' disables them by the table type chosen in cmbTab.
    ''' </summary>
    Private Sub Inhabilitar_Campos()
        ' The index is compared as text, so only "0" and "1" match. Any other value, including
        ' "-1" when nothing is selected, leaves every combo unchanged.
        Select Case cmbTab.SelectedIndex.ToString
            ' Default table: tipo and folio are fixed at their first entries and locked, while
            ' mod, PTU and variable income stay editable.
            Case "0"   'Default
                cmbTip.SelectedIndex = 0
                cmbTip.Enabled = False
                cmbFol.SelectedIndex = 0
                cmbFol.Enabled = False
                cmbMod.SelectedIndex = 0
                cmbMod.Enabled = True
                cmbPtu.SelectedIndex = 0
                cmbPtu.Enabled = True
                cmbIngVar.SelectedIndex = 0
                cmbIngVar.Enabled = True
            ' Custom table: the enabled set is reversed for PTU and variable income, which are
            ' locked at index 0, while tipo and folio become editable.
            Case "1"   'Personalizada
                cmbTip.SelectedIndex = 0
                cmbTip.Enabled = True
                cmbFol.SelectedIndex = 0
                cmbFol.Enabled = True
                cmbMod.SelectedIndex = 0
                cmbMod.Enabled = True
                cmbPtu.SelectedIndex = 0
                cmbPtu.Enabled = False
                cmbIngVar.SelectedIndex = 0
                cmbIngVar.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Linear search of davCdx for a row whose "aPos" column equals strRen, reporting the result in
    ''' bolExisteTab. It uses the form fields intJ and strRenX rather than locals.
    ''' </summary>
    Private Sub Buscar_EnGrid()
        'Si no existe en el Data, Buscar en Grid
        bolExisteTab = False
        For intJ = 0 To davCdx.Count - 1
            ' Moves the grid's current row on each step. After a match the grid is left on the
            ' matching row, and after a miss it is left on the last row.
            grdCdx.CurrentRowIndex = intJ
            ' Reads through the grid's current index, which assumes grid rows and davCdx rows line
            ' up. CStr raises an exception if "aPos" holds DBNull.
            strRenX = CStr(davCdx.Item(grdCdx.CurrentRowIndex)("aPos"))
            ' Exact string comparison, so "1" does not match "01"; codes must use the same
            ' two-digit form as the strRen values set by the callers.
            If strRenX = strRen Then
                bolExisteTab = True
                Exit Sub
            End If
        Next
    End Sub

''' <summary>
''' Seeds the default income concepts. Fields shared by all rows are set once at the top. Each block
''' then sets strRen to a two-digit code, checks Leer_Cdx and, only if that leaves bolExisteTab
''' False, also checks the grid. Only when both checks miss are the row fields set and
''' Registra_EnGridAut called.
''' </summary>
Private Sub Crear_IngresosAut()
    'Inicializar variables
    strConcepto = "0"        'Ingreso
    strSue = "0"             'Diario
    strDsue = "Diario"
    strMod = "0"             'No
    strDmod = "No"
    strTip = "0"             'Valor
    strDtip = "Valor"
    strFol = "00"
    strPtu = "0"             'No
    strDptu = "No"
    ' decFac starts at 1 and the decEspPor and decEspFij amounts at 0 for every seeded income row.
    decFac = 1
    strDem = "0"
    strEspOpc = "0"          'No
    strEspSue = "0"          'Sueldo neto
    decEspPor = 0
    decEspFij = 0

    ' A row is created only when neither Leer_Cdx nor Buscar_EnGrid finds "01", so running this
    ' routine again adds only the codes still missing.
    strRen = "01"            'Renglon con valor predeterminado
    Leer_Cdx()               'Existe renglon?
    If bolExisteTab = False Then
        ' The grid search runs only after Leer_Cdx has left bolExisteTab False. A row already in
        ' the grid but not found by Leer_Cdx is therefore not added twice.
        Buscar_EnGrid()      'Existe renglon?
        If bolExisteTab = False Then
            ' Re-set before each register call rather than once, so the flag's value does not
            ' depend on what an earlier call left in it.
            bolNuevoCdx = True
            strDesc = "ORDINARIO"
            ' Codes and display texts are set in pairs: strUni "0" with "Dias", "1" with "Horas",
            ' "2" with "Unidad"; strHab "0" with "Cantidad", "1" with "Unitario". Changing one
            ' member of a pair without the other makes the code and its text disagree.
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"    'Cantidad
            strDhab = "Cantidad"
            strIngVar = "0" 'No (Ingreso variable
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "02"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "7MO DIA"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"    'Cantidad
            strDhab = "Cantidad"
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "03"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "HORAS EXTRAS"
            ' Row "03" is the first seeded row counted in hours and marked as variable income
            ' ("1"/"Si"), unlike the day-based rows "01" and "02".
            strUni = "1"    'Horas
            strDuni = "Horas"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "04"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "HORAS DOBLES"
            strUni = "1"    'Horas
            strDuni = "Horas"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "05"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            ' All fields for this row are assigned again even where they equal the previous row's,
            ' so no row depends on the values left by the block before it.
            bolNuevoCdx = True
            strDesc = "DIAS FESTIVOS"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "06"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "CUMPLEAÑOS"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "07"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PERMISO CON GOCE DE SUELDO"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "08"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "FONDO DE AHORRO"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "09"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "CAJA DE AHORRO"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    ' Income code "10" is not seeded; the sequence jumps from "09" to "11".
    strRen = "11"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "AGUINALDO"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "12"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PTU"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "13"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PRIMA DOMINICAL"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "14"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "VACACIONES"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "15"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PRIMA VACACIONAL"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "16"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "INDEMNIZACION"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "17"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PRIMA DE ANTIGUEDAD"
            strUni = "0"    'Dias
            strDuni = "Dias"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "18"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "COMPENSACION"
            ' From "18" on, most rows are counted in generic units ("2"); "18" itself still uses
            ' strHab "0" (Cantidad).
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    ' Codes "19" and "20" are not seeded here.
    strRen = "21"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "COMISIONES"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            ' Row "21" starts the rows that use strHab "1" with "Unitario"; every later unit-based
            ' row in this routine keeps that pairing.
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    ' Code "22" is skipped here.
    strRen = "23"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "GRATIFICACION"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "24"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PRESTAMO"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            ' Row "24" is the only unit-based, Unitario row here with variable income set to
            ' "0"/"No"; its neighbours are all "1"/"Si".
            strIngVar = "0"
            strDingVar = "No"
            Registra_EnGridAut()
        End If
    End If

    strRen = "25"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PREMIO EXTRA"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "26"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PREMIO ASISTENCIA"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "27"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PREMIO PUNTUALIDAD"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "28"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "VALES DESPENSA"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "29"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "AYUDA ALIMENTOS"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "30"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "VALES RESTAURANTE"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "31"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "AYUDA GASTOS FUNERAL"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "32"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "AYUDA RENTA"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "33"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "AYUDA ART ESCOLARES"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "34"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "AYUDA ANTEOJOS"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "35"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "AYUDA TRANSPORTE"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "36"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "BECAS"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "37"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "PRIMA SEGURO DE VIDA"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "38"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "VALES GASOLINA"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "39"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "VALES ROPA"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "40"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "VIATICOS"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "41"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "GASTOS MEDICOS MAYORES"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "42"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "REEMBOLSO MED DENT HOSP"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "43"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "CUOTA SINDICAL"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    strRen = "44"           'Renglon con valor predeterminado
    Leer_Cdx()              'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()     'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "SUBSIDIO INCAPACIDAD"
            strUni = "2"    'Unidad
            strDuni = "Unidad"
            strHab = "1"
            strDhab = "Unitario"
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

    ' Row "45" is the last income row, added after "44" and set like "03" and "04": hours,
    ' Cantidad, variable income "Si".
    strRen = "45"            'Renglon con valor predeterminado
    Leer_Cdx()               'Existe renglon?
    If bolExisteTab = False Then
        Buscar_EnGrid()      'Existe renglon?
        If bolExisteTab = False Then
            bolNuevoCdx = True
            strDesc = "HORAS TRIPLES"
            strUni = "1"     'Horas
            strDuni = "Horas"
            strHab = "0"
            strDhab = "Cantidad" 'Cantidad
            strIngVar = "1"
            strDingVar = "Si"
            Registra_EnGridAut()
        End If
    End If

End Sub

''' <summary>
''' Seeds the default deduction concepts in the same way as Crear_IngresosAut. Unit, habit,
''' variable-income and amount fields are shared and set once, and each row changes only strRen,
''' strDesc and the tipo pair. Each row is checked only with Leer_Cdx; Buscar_EnGrid is not called
''' here.
''' </summary>
Private Sub Crear_DeduccionesAut()
    'Inicializar variables
    strConcepto = "1"       'Deduccion
    ' Every deduction row is unit-based and Unitario, and none is marked as variable income,
    ' because these fields are not assigned again below.
    strUni = "2"            'Unidad
    strDuni = "Unidad"
    strSue = "0"            'Diario
    strDsue = "Diario"
    strHab = "1"            'Unitario
    strDhab = "Unitario"
    strMod = "0"            'No
    strDmod = "No"
    ' strFol stays "00" for every deduction row, including the Préstamo and Ahorro rows. The
    ' cmbFol check in btnGrabar_Click and txtEspFij_KeyDown is not run on this path.
    strFol = "00"
    strPtu = "0"            'No
    strDptu = "No"
    decFac = 1
    strIngVar = "0"         'No (Ingreso variable)
    strDingVar = "No"
    strDem = "0"
    strEspOpc = "0"         'No
    strEspSue = "0"         'Sueldo neto
    decEspPor = 0
    decEspFij = 0

    strRen = "01"          'Renglon con valor predeterminado
    ' Only Leer_Cdx decides whether the row exists; a matching row that is only in the grid is not
    ' looked for here.
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "ISPT"
        strTip = "0"       'Valor
        strDtip = "Valor"
        Registra_EnGridAut()
    End If

    strRen = "02"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "IMSS"
        strTip = "0"       'Valor
        strDtip = "Valor"
        Registra_EnGridAut()
    End If

    strRen = "03"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "INFONAVIT"
        ' Tipo codes pair with their texts as "0" Valor, "1" Préstamo and "2" Ahorro; strTip and
        ' strDtip must change together.
        strTip = "1"       'Prestamo
        strDtip = "Préstamo"
        Registra_EnGridAut()
    End If

    strRen = "04"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "PRESTAMO"
        strTip = "1"       'Prestamo
        strDtip = "Préstamo"
        Registra_EnGridAut()
    End If

    ' Codes "05" to "11" are not seeded here; the deduction sequence jumps from "04" to "12".
    strRen = "12"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "FONACOT"
        strTip = "1"       'Prestamo
        strDtip = "Préstamo"
        Registra_EnGridAut()
    End If

    strRen = "13"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "FONDO DE AHORRO"
        ' Rows "13" and "14" are the tipo "2" (Ahorro) deductions; both keep strFol "00".
        strTip = "2"       'Ahorro
        strDtip = "Ahorro"
        Registra_EnGridAut()
    End If

    strRen = "14"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "CAJA DE AHORRO"
        strTip = "2"       'Ahorro
        strDtip = "Ahorro"
        Registra_EnGridAut()
    End If

    ' Code "15" is skipped here.
    strRen = "16"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "ALIMENTOS"
        strTip = "0"       'Valor
        strDtip = "Valor"
        Registra_EnGridAut()
    End If

    ' Last deduction row. Because the shared fields were set only at the top, strTip "0" here is
    ' the only field that differs from the row before apart from strRen and strDesc.
    strRen = "17"          'Renglon con valor predeterminado
    Leer_Cdx()             'Existe renglon?
    If bolExisteTab = False Then
        bolNuevoCdx = True
        strDesc = "PENSION ALIMENTICIA"
        strTip = "0"       'Valor
        strDtip = "Valor"
        Registra_EnGridAut()
    End If
End Sub
End Class
