' Drives the capture screen for payroll concepts, split into percepciones (tab 0) and deducciones
' (tab 1), each keyed by a two-digit position. Choosing a tab in cmbTab shows its list through
' Exhibe_Conceptos and locks the tab. Typing a full key in txtRen looks it up, unlocks the edit
' fields and decides which of them may change. Enter or a new selection then walks focus through
' the combo boxes down to the factor box, and the toolbar saves, cancels, prints, bulk-creates
' default concepts or bulk-deletes unused ones. State passes between these handlers and the helper
' routines through shared variables such as strConcepto, strRen, bolNuevoCdx, bolExisteTab and
' bolExisteCon, so each helper needs them set before it is called.
Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the form in a fixed order: logo, cleared key, messages, field defaults and the
    ''' concept data format. Only then are the buttons hidden, the month label filled and the system
    ''' concepts loaded, so that the user starts in the position box.
    ''' </summary>
    Private Sub frmNom_AltaConceptos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()

        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveIns = ""

        Msg_Error()

        Inicializar_Campos()
        Carga_FormatoCdx()

        ' Delete and Save stay hidden until a position is keyed in; txtRen_TextChanged shows Save
        ' for a new record.
        btnBorrar.Visible = False
        btnGrabar.Visible = False

        Me.lblNomMes.Text = modNomMes

        ConceptosDefinidos_PorSistema()
        Tool_tips()
        Me.txtRen.Focus()
    End Sub

    Private Sub frmNom_AltaConceptos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' Buttons are chosen by their zero-based position in the toolbar, so adding or moving a
    ''' toolbar button shifts every case below.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' Grabar = 3
                Grabar_Tabla()
                Proceso_cancelar()
                cmbTab.Focus()
            Case 4 ' Cancelar = 5
                Proceso_cancelar()
                txtRen.Focus()
            Case 6 ' Imprimir = 7
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                ' strMsg and modMsg only change for tabs 0 and 1; with no tab chosen, the report
                ' and the log entry reuse whatever text strMsg already held.
                Select Case cmbTab.SelectedIndex.ToString
                    Case "0"
                        strMsg = "Percepciones"
                        modMsg = "PERCEPCIONES"
                    Case "1"
                        strMsg = "Deducciones"
                        modMsg = "DEDUCCIONES"
                End Select
                ' The report form reads modRep and modDataView, so both must be set before frmImp
                ' is shown; report 12 prints the rows currently in davCdx.
                modRep = 12
                modDataView = davCdx
                frmImp.ShowDialog()
                cmbTab.Focus()
                Cursor.Current = Cursors.Default

                ' The security log entry is written after the modal dialog closes, with type "R"
                ' and the concept group in its text.
                strTipo = "R"
                strActividad = "Reporte: Conceptos " & strMsg & "  "
                Registra_seguridad()

            Case 10
                ' Auto-creation works only on the tab currently selected; with no tab chosen,
                ' neither creator runs and the connection is simply opened and closed.
                Respuesta = MessageBox.Show("Crear conceptos automáticamente?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If Respuesta = MsgBoxResult.Yes Then
                    ' The connection is opened before the creator routines and closed and disposed
                    ' after Verifica_Botones, so both calls run with it open.
                    cnnBDNom.ConnectionString = modstrcnnBDNom
                    cnnBDNom.Open()

                    Select Case cmbTab.SelectedIndex
                        Case 0 ' concepto por defecto percepciones
                            Crear_IngresosAut()
                            ' Sorting by aPos keeps the new rows in key order, for example 01, 02,
                            ' 03.
                            davCdx.Sort = "aPos"
                        Case 1 ' deducciones por defecto 
                            Crear_DeduccionesAut()
                            davCdx.Sort = "aPos"
                    End Select

                    Verifica_Botones()
                    cnnBDNom.Close()
                    cnnBDNom.Dispose()
                End If
            Case 12 ' Borrar
                ' Bulk delete keeps two kinds of rows: the system-defined positions listed below
                ' and any concept that Buscar_ConceptoEnNomina finds in a payroll.
                Respuesta = MessageBox.Show("Desea Borrar Todos los Conceptos ?" & Chr(13) & _
                                            Chr(13) & "El sistema borrará, sólo los conceptos" & Chr(13) & "no utilizados en alguna nómina.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If Respuesta = MsgBoxResult.Yes Then
                    ' cnnBDNomCon is held open for the whole loop, as Verificar_Concepto does
                    ' around its single call to Buscar_ConceptoEnNomina.
                    cnnBDNomCon.ConnectionString = modstrcnnBDNom
                    cnnBDNomCon.Open()
                    ' A current row index of -1 means the grid has no row, so the loop is skipped.
                    If grdCdx.CurrentRowIndex <> -1 Then
                        ' The loop walks backwards because deleting from the DataView shifts later
                        ' rows down. With 5 rows it visits 4, 3, 2, 1, 0, so no row is skipped
                        ' after a delete.
                        For intI = davCdx.Count - 1 To 0 Step -1
                            grdCdx.CurrentRowIndex = intI
                            ' strConcepto and strRen are the inputs Buscar_ConceptoEnNomina reads,
                            ' so they are set from each row before that call; aCve holds the group
                            ' ("0" or "1") and aPos the position.
                            strConcepto = davCdx(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
                            strRen = davCdx(grdCdx.CurrentRowIndex)("aPos").ToString.Trim

                            ' The empty cases are the system-defined positions, matching the lists
                            ' in txtRen_TextChanged; they fall through without a delete.
                            ' Percepciones keep 01, 11, 12, 14, 15, 16, 17, 18, 91 and 92, and
                            ' deducciones keep 01, 02, 03, 12, 91 and 92.
                            Select Case strConcepto
                                Case "0"
                                    Select Case strRen
                                        Case "01"
                                        Case "11"
                                        Case "12"
                                        Case "14"
                                        Case "15"
                                        Case "16"
                                        Case "17"
                                        Case "18"
                                        Case "91"
                                        Case "92"
                                        Case Else
                                            Buscar_ConceptoEnNomina()
                                            ' bolExisteCon is set by Buscar_ConceptoEnNomina; a
                                            ' row is removed only when no payroll uses it.
                                            If bolExisteCon = False Then
                                                davCdx.Delete(grdCdx.CurrentRowIndex)
                                            End If
                                    End Select
                                Case "1"
                                    Select Case strRen
                                        Case "01"
                                        Case "02"
                                        Case "03"
                                        Case "12"
                                        Case "91"
                                        Case "92"
                                        Case Else
                                            Buscar_ConceptoEnNomina()
                                            If bolExisteCon = False Then
                                                davCdx.Delete(grdCdx.CurrentRowIndex)
                                            End If
                                    End Select
                            End Select
                        Next
                    End If
                    ' After the deletes, the grid goes back to the first row if any row is left,
                    ' and the record count label is refreshed.
                    If grdCdx.CurrentRowIndex <> -1 Then
                        grdCdx.CurrentRowIndex = 0
                        grdCdx.Select(0)
                    End If
                    Me.lblReg.Text = davCdx.Count.ToString
                    cnnBDNomCon.Close()
                    cnnBDNomCon.Dispose()
                    Verifica_Botones()
                    ' Button 2 (Grabar) is enabled after the bulk delete.
                    tbaPrincipal.Buttons(2).Enabled = True
                End If

            Case 16 ' Informacion
                Dim frmNomInf As New frmNom_Informacion
                frmNomInf.ShowDialog()

        End Select
    End Sub

    ''' <summary>
    ''' strConcepto tracks the chosen group. Percepciones force type and folio table to their first
    ''' entries and lock them, while deducciones let both be edited.
    ''' </summary>
    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        If cmbTab.SelectedIndex >= 0 Then
            Select Case cmbTab.SelectedIndex.ToString
                Case "0"
                    strConcepto = "0"
                    grdCdx.CaptionText = "Concepto  PERCEPCIONES"
                    cmbTip.SelectedIndex = 0
                    cmbTip.Enabled = False
                    cmbFol.SelectedIndex = 0
                    cmbFol.Enabled = False
                Case "1"
                    strConcepto = "1"
                    grdCdx.CaptionText = "Concepto  DEDUCCIONES"
                    cmbTip.SelectedIndex = 0
                    cmbTip.Enabled = True
                    cmbFol.SelectedIndex = 0
                    cmbFol.Enabled = True
            End Select
            ' The tab is locked once chosen, so the group cannot change while a concept is being
            ' edited.
            cmbTab.Enabled = False
            Exhibe_Conceptos()
            txtRen.Focus()
        End If
        txtRen.Focus()

    End Sub

    ''' <summary>
    ''' Runs only when the key fills txtRen's MaxLength. Pressing Enter after "5" pads it to "05" in
    ''' txtRen_KeyDown, and that new text triggers this handler.
    ''' </summary>
    Private Sub txtRen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRen.TextChanged
        If Len(txtRen.Text) = txtRen.MaxLength Then
            ' For a new record, Leer_Cdx checks strRen against the stored concepts. A duplicate
            ' sets an error, keeps the key editable and stops here, so no fields are unlocked.
            If bolNuevoCdx = True Then
                strRen = txtRen.Text.Trim
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
                Leer_Cdx()
                cnnBDNom.Close()
                cnnBDNom.Dispose()
                If bolExisteTab = True Then
                    Beep()
                    Me.ErrorProv.SetError(txtRen, "Ya existe el registro")
                    txtRen.Focus()
                    Exit Sub
                End If
            End If
            Me.ErrorProv.SetError(txtRen, "")
            ' With the key accepted, the key box is locked and the record fields are enabled;
            ' later steps then narrow which fields may change.
            txtRen.Enabled = False
            ActivarInactivar_Registro(True)
            Inhabilitar_Campos()
            ' System-defined positions can neither be deleted nor renamed. Any other key asks
            ' Verificar_Concepto whether a payroll already uses it.
            Select Case cmbTab.SelectedIndex
                Case 0
                    Select Case txtRen.Text.Trim
                        ' Conceptos definidos por el sistema.
                        Case "01", "11", "12", "14", "15", "16", "17", "18", "91", "92"
                            btnBorrar.Enabled = False
                            txtDesc.Enabled = False
                        Case Else
                            Verificar_Concepto()
                    End Select
                Case 1
                    Select Case txtRen.Text.Trim
                        ' Conceptos definidos por el sistema.
                        Case "01", "02", "03", "12", "91", "92"
                            btnBorrar.Enabled = False
                            txtDesc.Enabled = False
                        Case Else
                            Verificar_Concepto()
                    End Select
            End Select
            ' Buscar_ConceptoEnCdx reads strTipX and strPosX; when it reports the concept in use
            ' (bolExisteConCdx), Delete is disabled even if Verificar_Concepto allowed it.
            strTipX = cmbTab.SelectedIndex.ToString
            strPosX = txtRen.Text
            Buscar_ConceptoEnCdx()

            If bolExisteConCdx = True Then
                btnBorrar.Enabled = False
            End If

            ' Only certain positions open the special fields. Percepciones 26, 27 and 29 open the
            ' percent, 28 opens option, percent and fixed, and deducción 16 opens option, percent
            ' and fixed; every other key closes all four.
            Select Case cmbTab.SelectedIndex.ToString
                Case "0"
                    Select Case txtRen.Text.Trim
                        Case "26"
                            nudEspOpc.Enabled = False
                            cmbEspSue.Enabled = False
                            txtEspPor.Enabled = True
                            txtEspFij.Enabled = False
                        Case "27"
                            nudEspOpc.Enabled = False
                            cmbEspSue.Enabled = False
                            txtEspPor.Enabled = True
                            txtEspFij.Enabled = False
                        Case "29"
                            nudEspOpc.Enabled = False
                            cmbEspSue.Enabled = False
                            txtEspPor.Enabled = True
                            txtEspFij.Enabled = False
                        Case "28"
                            nudEspOpc.Enabled = True
                            cmbEspSue.Enabled = False
                            txtEspPor.Enabled = True
                            txtEspFij.Enabled = True
                        Case Else
                            nudEspOpc.Enabled = False
                            cmbEspSue.Enabled = False
                            txtEspPor.Enabled = False
                            txtEspFij.Enabled = False
                    End Select
                Case "1"
                    Select Case txtRen.Text.Trim
                        Case "16"
                            nudEspOpc.Enabled = True
                            cmbEspSue.Enabled = False
                            txtEspPor.Enabled = True
                            txtEspFij.Enabled = True
                        Case Else
                            nudEspOpc.Enabled = False
                            cmbEspSue.Enabled = False
                            txtEspPor.Enabled = False
                            txtEspFij.Enabled = False
                    End Select
            End Select
            ' This block runs after the one above and decides txtEspFij on its own. Percepciones
            ' 26, 27 and 35 end with it enabled, and every other key ends with it disabled,
            ' including percepción 28 and deducción 16.
            If cmbTab.SelectedIndex = 0 Then
                Select Case txtRen.Text
                    Case "26", "27", "35"
                        txtEspFij.Enabled = True
                    Case Else
                        txtEspFij.Enabled = False
                End Select
            Else
                txtEspFij.Enabled = False
            End If
            ' New keys from the predefined lists get their default values from
            ' Exhibe_ConceptoPredefinido. These lists compare the untrimmed text, unlike the
            ' trimmed checks above.
            If bolNuevoCdx = True Then
                Select Case cmbTab.SelectedIndex
                    Case 0 'Carga percepciones
                        Select Case txtRen.Text
                            Case "01", "02", "03", "08", "09", "11", "12", "13", "14", "15", "16", "17", "18", "21", "23", "24", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44"
                                Exhibe_ConceptoPredefinido()
                        End Select
                    Case 1 'Carga deducciones
                        Select Case txtRen.Text
                            Case "01", "02", "03", "11", "12", "13", "14", "16"
                                Exhibe_ConceptoPredefinido()
                        End Select
                End Select
                btnGrabar.Visible = True
            End If
            ' A new key reaches this point only with bolExisteTab False, so new records always
            ' start with factor 1, shown as "1.0000".
            If bolExisteTab = False Then
                decFac = 1.0
                txtFac.Text = Format(decFac, "##0.0000")
            End If
            ' Focus goes to the description when it can be edited, otherwise straight to the unit
            ' combo box.
            If txtDesc.Enabled = True Then
                txtDesc.Focus()
            Else
                cmbUni.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared strConcepto and strRen from the tab and key, then runs the payroll lookup
    ''' with cnnBDNomCon open. A concept used in any payroll cannot be deleted, but its description
    ''' stays editable either way.
    ''' </summary>
    Private Sub Verificar_Concepto()
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()
        strConcepto = cmbTab.SelectedIndex.ToString
        strRen = txtRen.Text
        Buscar_ConceptoEnNomina()
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()
        If bolExisteCon = True Then
            btnBorrar.Enabled = False
            txtDesc.Enabled = True
        Else
            btnBorrar.Enabled = True
            txtDesc.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Left-pads the key with zeros to two digits on Enter or Down, so "7" becomes "07". The change
    ''' fires txtRen_TextChanged; an empty box just keeps focus.
    ''' </summary>
    Private Sub txtRen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRen.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRen.Text) <> 0 Then
                txtRen.Text = StrDup(2 - Len(txtRen.Text), "0") & txtRen.Text
            Else
                txtRen.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape characters are swallowed so they are not inserted into the box. Any
    ''' other non-digit that is not a control character, such as a letter, is rejected, while
    ''' Backspace still works.
    ''' </summary>
    Private Sub txtRen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRen.KeyPress
        If e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True

        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            cmbUni.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Once the SAT key is full length, Leer_ConceptoSAT sets bolClaveCon. An unknown key keeps
    ''' focus with an error, while a known one clears the error and moves on.
    ''' </summary>
    Private Sub txtCveSat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCveSat.TextChanged
        If Len(txtCveSat.Text) = txtCveSat.MaxLength Then
            Leer_ConceptoSAT()
            If bolClaveCon = False Then
                Beep()
                Me.ErrorProv.SetError(txtCveSat, "No existe el concepto SAT")
                txtCveSat.Focus()
            Else
                Me.ErrorProv.SetError(txtCveSat, "")
                cmbUni.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Padding to three digits turns "7" into "007". That assignment fires txtCveSat_TextChanged
    ''' first, so the GetError check below already sees the result of the SAT lookup.
    ''' </summary>
    Private Sub txtCveSat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCveSat.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCveSat.Text) <> 0 Then
                txtCveSat.Text = StrDup(3 - Len(txtCveSat.Text), "0") & txtCveSat.Text
                If Me.ErrorProv.GetError(txtCveSat) = "" Then
                    cmbUni.Focus()
                End If
            Else
                txtCveSat.Focus()
            End If
        End If
    End Sub

    Private Sub txtCveSat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveSat.KeyPress
        If e.KeyChar = Chr(Keys.Return) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The combo boxes pass focus along a fixed chain: unit, then cmbSue, cmbHab, cmbTip, cmbMod,
    ''' cmbPtu, cmbIngVar and finally txtFac.
    ''' </summary>
    Private Sub cmbUni_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUni.SelectedIndexChanged
        cmbSue.Focus()
    End Sub

    ''' <summary>
    ''' Any key moves on from cmbUni, cmbSue and cmbHab, whereas cmbMod, cmbPtu and cmbIngVar move
    ''' on only with Enter or Down.
    ''' </summary>
    Private Sub cmbUni_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbUni.KeyDown
        cmbSue.Focus()
    End Sub

    Private Sub cmbSue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSue.SelectedIndexChanged
        cmbHab.Focus()
    End Sub

    Private Sub cmbSue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSue.KeyDown
        cmbHab.Focus()
    End Sub

    Private Sub cmbHab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHab.SelectedIndexChanged
        cmbTip.Focus()
    End Sub

    Private Sub cmbHab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbHab.KeyDown
        cmbTip.Focus()
    End Sub

    ''' <summary>
    ''' Type 0 forces folio table 0 and locks it. Types 1 and 2 unlock the folio table, because they
    ''' need a table other than entry 0.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        Select Case cmbTip.SelectedIndex
            Case 0
                cmbFol.SelectedIndex = 0
                cmbFol.Enabled = False
                cmbMod.Focus()
            Case 1
                cmbFol.Enabled = True
                cmbMod.Focus()
            Case 2
                cmbFol.Enabled = True
                cmbMod.Focus()
        End Select
    End Sub

    Private Sub cmbTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTip.KeyDown
        Select Case cmbTip.SelectedIndex
            Case 0
                cmbFol.SelectedIndex = 0
                cmbFol.Enabled = False
                cmbMod.Focus()
            Case 1
                cmbFol.Enabled = True
                cmbMod.Focus()
            Case 2
                cmbFol.Enabled = True
                cmbMod.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Focus moves on first and is taken back only when type 1 or 2 has folio entry 0. Clearing the
    ''' error first lets a valid choice remove an earlier warning.
    ''' </summary>
    Private Sub cmbFol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFol.SelectedIndexChanged
        Me.ErrorProv.SetError(cmbFol, "")
        cmbMod.Focus()
        Select Case cmbTip.SelectedIndex
            Case 1, 2
                Select Case cmbFol.SelectedIndex
                    Case 0
                        Beep()
                        Me.ErrorProv.SetError(cmbFol, "Debe seleccionar una tabla de folios (01-25), si el tipo es préstamo o ahorro")
                        cmbFol.Focus()
                End Select
        End Select
    End Sub

    Private Sub cmbFol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFol.KeyDown
        Me.ErrorProv.SetError(cmbFol, "")
        cmbMod.Focus()
        Select Case cmbTip.SelectedIndex
            Case 1, 2
                Select Case cmbFol.SelectedIndex
                    Case 0
                        Beep()
                        Me.ErrorProv.SetError(cmbFol, "Debe seleccionar una tabla de folios (01-25), si el tipo es préstamo o ahorro")
                        cmbFol.Focus()
                End Select
        End Select
    End Sub

    Private Sub cmbMod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMod.SelectedIndexChanged
        cmbPtu.Focus()
    End Sub

    Private Sub cmbMod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMod.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            cmbPtu.Focus()
        End If
    End Sub

    Private Sub cmbPtu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPtu.SelectedIndexChanged
        cmbIngVar.Focus()
    End Sub

    Private Sub cmbPtu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPtu.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            cmbIngVar.Focus()
        End If
    End Sub

    Private Sub cmbIngVar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIngVar.SelectedIndexChanged
        txtFac.Focus()
    End Sub

    Private Sub cmbIngVar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbIngVar.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtFac.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The factor text is turned into a Decimal by implicit conversion.
    ''' </summary>
    Private Sub txtFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Text that does not convert, such as "abc", falls back to 1.
            Try
                decFac = txtFac.Text.Trim
            Catch ex As Exception
                decFac = Decimal.One
            End Try
            ' Zero or negative factors also become 1, so "-2" is shown as "1.0000", while "2.5" is
            ' shown as "2.5000".
            If decFac <= 0 Then decFac = Decimal.One
            txtFac.Text = Format(decFac, "##0.0000")
            Me.ErrorProv.SetError(cmbFol, "")
            cmbMod.Focus()
            ' The folio rule is checked again here, so the factor cannot be confirmed while type 1
            ' or 2 still has folio entry 0; in that case focus stays on cmbFol.
            Select Case cmbTip.SelectedIndex
                Case 1, 2
                    Select Case cmbFol.SelectedIndex
                        Case 0
                            Beep()
                            Me.ErrorProv.SetError(cmbFol, "Debe seleccionar una tabla de folios (01-25), si el tipo es préstamo o ahorro")
                            cmbFol.Focus()
                            Exit Sub
                    End Select
            End Select
            ' After a valid factor, focus returns to txtFac, ending the capture chain; saving is
            ' done from the toolbar.
            txtFac.Focus()
        End If
    End Sub

End Class
