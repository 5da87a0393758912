Imports System.Data.SqlClient
Public Class frmNom_AltaPuestos

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Supplies the logo image that the Load event copies into PicLogo.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' One connection object shared by Leer_Puesto, Existe_Puesto and Actualiza_datos; each of them
    ''' sets the connection string from modstrcnnBDNom, opens it, and closes and disposes it in its
    ''' Finally block, so no routine leaves it open between events.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim dapPue As New SqlClient.SqlDataAdapter
    Dim cmdPue As New SqlClient.SqlCommand
    Dim darPue As SqlClient.SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Set by Leer_Puesto when the typed key exists in NomPue; Proceso_grabar uses it to choose
    ''' UPDATE over INSERT, and Existe_Puesto overwrites it with the result of its own query.
    ''' </summary>
    Dim bolExistePue As Boolean
    ''' <summary>
    ''' Selects which message Exhibe_mensaje shows; Respuesta keeps the button pressed in the Yes/No
    ''' box.
    ''' </summary>
    Dim intMensaje As Integer
    Dim Respuesta As Object
    ''' <summary>
    ''' Set by Actualiza_datos; the security record is written only when the last statement ran
    ''' without an exception.
    ''' </summary>
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' Validation texts filled by Msg_Error; of these, only entry 0 is read, by ValidaDesc.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim strClaveIns As String = ""
    ''' <summary>
    ''' These decimals hold the parsed values of the wage, hours and days boxes and are what
    ''' Proceso_grabar writes; strBas holds the combo index as text for NomPue_Bas.
    ''' </summary>
    Dim decCan As Decimal = 0D
    Dim decSueDia As Decimal
    Dim decHrs As Decimal
    Dim decSueHor As Decimal
    Dim strBas As String
    Dim claRegSeg As New claseRegistraSeguridad

#Region "Diseño"
    ''' <summary>
    ''' Shows the logo, clears the lookup key and the fields, and leaves only the key box enabled,
    ''' so nothing can be edited or saved until a key is complete.
    ''' </summary>
    Private Sub frmNom_AltaPuestos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------------------------------
        '   Evento        : Load
        '-----------------------------------------------------------------------------------------
        ' Implementación del logotipo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Inicializa datos
        modClavePue = ""
        strPue = ""
        ' Must run before any save, because ValidaDesc reads MsgErr(0).
        Msg_Error()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Focus()
    End Sub

    Private Sub frmNom_AltaPuestos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' The toolbar buttons are told apart by their index: 2 lookup, 8 save, 10 cancel, 12 delete,
    ''' as the case comments say.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        '-----------------------------------------------------------------------------------------
        '   Evento        : ClickButton
        '-----------------------------------------------------------------------------------------
        ' Evento para el control del toolbar (lista !)
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 ' ConsultarpUESTOs
                Try
                    Dim frmManto As New frmNom_ConsultarPuestos
                    frmManto.ShowDialog()
                    ' After the lookup dialog closes, an empty modClavePue leaves the form waiting
                    ' for a key; otherwise the key is loaded as if typed. Assigning it raises
                    ' txtCve_TextChanged, which already loads the record when the key fills
                    ' MaxLength.
                    If modClavePue = "" Then
                        txtCve.Focus()
                    Else
                        txtCve.Text = modClavePue
                        Proceso_clavePue()
                        txtDesc.Focus()
                    End If
                Catch errArchivos As Exception
                End Try
            Case 8 ' Grabar
                Try
                    Proceso_grabar()
                Catch errGrabar As Exception
                End Try
            Case 10 ' Cancelar
                Try
                    Proceso_cancelar()
                Catch errCancelar As Exception
                End Try
            Case 12 ' Borrar
                ' A position cannot be deleted while any row of vwEmp has this key in aPue;
                ' Existe_Puesto only checks whether the query returns rows.
                strPue = "SELECT * FROM vwEmp WHERE aPue = " + PreparaStr(txtCve.Text)
                Existe_Puesto()
                If bolExistePue Then
                    MessageBox.Show("No se permite la baja de este puesto" + Chr(13) + txtCve.Text + "  " + txtDesc.Text.Trim + Chr(13) + "Está asignado a un empleado. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Try
                        Proceso_borrar()
                    Catch errBorrar As Exception
                    End Try
                End If
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
        End Select

    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The key counts as complete once its length reaches MaxLength; the record is then loaded
        ' and the key box is locked so the key cannot change while editing. Proceso_cancelar
        ' unlocks it.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Proceso_clavePue()
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Enter or Down pads a partial key with leading zeros to three characters, e.g. "7"
        ' becomes "007"; for a three-character key the count is zero and the text stays the same.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") + txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed so they insert nothing; digits and other control
        ' characters such as Backspace pass, and every other key is dropped.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up or Esc in the description abandons the edit: all fields are cleared and the cursor
        ' returns to the key.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub txtSue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSue.LostFocus
        ' The text is converted implicitly to Decimal; empty or non-numeric text becomes 0. It is
        ' then shown with thousands separators, e.g. "1500" becomes "1,500.00", and the hourly
        ' wage is recomputed.
        Try
            decSueDia = txtSue.Text
        Catch errConvertir As Exception
            decSueDia = 0D
        End Try
        txtSue.Text = Format(decSueDia, "#,##0.00")
        Calcular_SueldoHora()
    End Sub

    Private Sub cmbSue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSue.SelectedIndexChanged
        Calcular_SueldoHora()
    End Sub
    Private Sub txtCan_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCan.LostFocus
        ' Same parse as the wage box; the day count is not part of the hourly wage calculation.
        Try
            decCan = txtCan.Text
        Catch errConvertir As Exception
            decCan = 0D
        End Try
        txtCan.Text = Format(decCan, "#,##0.00")
    End Sub

    ''' <summary>
    ''' Hourly wage is daily wage divided by hours per day, e.g. 400.00 / 8 = 50.00. Both combo
    ''' entries use the same formula. When hours are 0, or the index is neither 0 nor 1, the
    ''' previous decSueHor is kept and displayed again.
    ''' </summary>
    Private Sub Calcular_SueldoHora()
        If decHrs > 0D Then
            Select Case cmbSue.SelectedIndex.ToString
                Case "0"
                    decSueHor = decSueDia / decHrs
                Case "1"
                    decSueHor = decSueDia / decHrs
            End Select
        End If
        ' The combo index is stored as text, "0" or "1", and later saved as NomPue_Bas and read
        ' back by Leer_Puesto.
        strBas = cmbSue.SelectedIndex.ToString
        lblSueHor.Text = Format(decSueHor, "#,##0.00")
    End Sub

    Private Sub txtHrs_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHrs.LostFocus
        Try
            decHrs = txtHrs.Text
        Catch errConvertir As Exception
            decHrs = 0D
        End Try
        txtHrs.Text = Format(decHrs, "#,##0.00")
        Calcular_SueldoHora()
    End Sub

    ''' <summary>
    ''' Menu version of toolbar button 2, without the surrounding Try.
    ''' </summary>
    Private Sub mnuConPue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPue.Click
        Dim frmManto As New frmNom_ConsultarPuestos
        frmManto.ShowDialog()
        If modClavePue = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClavePue
            Proceso_clavePue()
            txtDesc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' decCan is not reset here; ValidaDesc parses it again from txtCan before any save. Only the
    ''' description's error mark is cleared.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        txtSue.Text = ""
        txtCan.Text = ""
        txtHrs.Text = ""
        cmbSue.SelectedIndex = 0
        lblSueHor.Text = ""
        decSueDia = 0D
        decSueHor = 0D
        decHrs = 0D
        ErrorProv.SetError(txtDesc, "")
    End Sub

    ''' <summary>
    ''' Toggles the editable fields and toolbar buttons 4, 8, 10 and 12; button 2 is never touched
    ''' here, so the lookup keeps its state.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        txtSue.Enabled = bolValor
        txtCan.Enabled = bolValor
        cmbSue.Enabled = bolValor
        txtHrs.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub

    Private Sub Proceso_clavePue()
        ActivarInactivar_campos(True)
        Leer_Puesto()
        txtDesc.Focus()
    End Sub
#End Region

#Region "Lee puesto"
    ''' <summary>
    ''' Fields are read by column position: 1 description, 2 daily wage, 3 hours, 4 basis, 5 hourly
    ''' wage, 6 days. Each read has its own Try, so a NULL or a different type in one column falls
    ''' back to its default (0, 8 hours, basis "0"). When no row matches, the fields stay cleared
    ''' and bolExistePue stays False, so a save inserts.
    ''' </summary>
    Private Sub Leer_Puesto()
        Try
            bolExistePue = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " + PreparaStr(txtCve.Text)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNom)
            ' The adapter's command is assigned, but the rows come from cmdPue's reader.
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNom)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        txtDesc.Text = darPue.GetString(1).Trim
                    Catch errRegistros As Exception
                    End Try
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch
                        decSueDia = 0D
                    End Try
                    txtSue.Text = Format(decSueDia, "#,##0.00")
                    Try
                        decHrs = darPue.GetDecimal(3)
                    Catch
                        decHrs = 8D
                    End Try
                    txtHrs.Text = Format(decHrs, "#,##0.00")
                    Try
                        strBas = darPue.GetString(4)
                    Catch
                        strBas = "0"
                    End Try
                    ' The basis text is converted implicitly to the combo index, e.g. "1" selects
                    ' the second entry.
                    cmbSue.SelectedIndex = strBas
                    Try
                        decSueHor = darPue.GetDecimal(5)
                    Catch
                        decSueHor = 0D
                    End Try
                    lblSueHor.Text = Format(decSueHor, "#,##0.00")
                    Try
                        decCan = darPue.GetDecimal(6)
                    Catch
                        decCan = 0D

                    End Try
                    txtCan.Text = Format(decCan, "#,##0.00")
                    bolExistePue = True
                End If
            End If
        Catch errExistePue As Exception
            MessageBox.Show(errExistePue.Message)
        Finally
            ' The reader is closed before the connection, and only if one was created.
            cmdPue.Dispose()
            dapPue.Dispose()
            If darPue IsNot Nothing Then darPue.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
#End Region

#Region "Alta y actualización clientes"
    Private Sub Proceso_grabar()
        ' Validation parses the wage, hours and days boxes into the decimals. The hourly wage is
        ' then recomputed from those values, so the stored NomPue_SueHor matches what is being
        ' saved.
        If Not ValidaDesc() Then
            txtDesc.Focus()
            Exit Sub
        End If
        Calcular_SueldoHora()
        ' grabar
        Try
            If bolExistePue Then
                ' Each decimal is converted implicitly to a string before PreparaStr quotes it, so
                ' every value reaches SQL as a quoted literal.
                strPue = "UPDATE NomPue SET NomPue_Des = " + PreparaStr(txtDesc.Text) + " ," + _
                        "NomPue_Sue = " + PreparaStr(decSueDia) + " ," + _
                         "NomPue_Hrs = " + PreparaStr(decHrs) + " ," + _
                         "NomPue_Bas = " + PreparaStr(strBas) + " ," + _
                         "NomPue_SueHor = " + PreparaStr(decSueHor) + " ," + _
                         "NomPue_Can = " + PreparaStr(decCan) + _
                         " WHERE NomPue_Cve = " + PreparaStr(txtCve.Text)
                ' Only strDatos is actually executed, by Actualiza_datos; the adapter command is
                ' set but not run.
                dapPue.UpdateCommand = New SqlClient.SqlCommand(strPue, cnnBDNom)
                strDatos = strPue
                Actualiza_datos()
                ' strTipo ("M", "A" or "B") and strActividad describe the change for
                ' Registra_seguridad.
                strTipo = "M"
                strActividad = "Modificación: Puesto, " + txtCve.Text + ", " + txtDesc.Text.Trim
                If Not bolError Then Registra_seguridad()
                Beep()
            Else
                ' The flag is raised before the INSERT runs; Leer_Puesto resets it the next time a
                ' key is loaded.
                bolExistePue = True
                ' With no column list, the values must follow the NomPue column order: key,
                ' description, daily wage, hours, basis, hourly wage, days. This is the same order
                ' as positions 0 to 6 in Leer_Puesto.
                strPue = "INSERT INTO NomPue VALUES (" + PreparaStr(txtCve.Text) + "," + _
                                                                  PreparaStr(txtDesc.Text) + "," + _
                                                                   PreparaStr(decSueDia) + "," + _
                                                                    PreparaStr(decHrs) + "," + _
                                                                    PreparaStr(strBas) + "," + _
                                                                    PreparaStr(decSueHor) + "," + _
                                                                    PreparaStr(decCan) + ")"
                dapPue.InsertCommand = New SqlClient.SqlCommand(strPue, cnnBDNom)
                strDatos = strPue
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Puesto, " + txtCve.Text + ", " + txtDesc.Text.Trim
                If Not bolError Then Registra_seguridad()
                Beep()
            End If
        Catch errManto As Exception
            MessageBox.Show(errManto.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPue.Dispose()
        End Try
        ' The form is reset after every save attempt, whether it succeeded or failed.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub
#End Region

#Region "Baja Puesto"
    Private Sub Proceso_borrar()
        ' Message 1 asks for confirmation. Respuesta holds the DialogResult, whose Yes value
        ' equals vbYes, so only Yes deletes.
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = vbYes Then
            Try
                'borrar
                strPue = "DELETE NomPue WHERE NomPue_Cve = " + PreparaStr(txtCve.Text)

                dapPue.DeleteCommand = New SqlClient.SqlCommand(strPue, cnnBDNom)
                strDatos = strPue
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Puesto, " + txtCve.Text + ", " + txtDesc.Text.Trim
                If Not bolError Then Registra_seguridad()
                Beep()
            Catch errMant As Exception
                MessageBox.Show(errMant.Message)
            Finally
                dapPue.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub
#End Region

#Region "Validaciones"
    ''' <summary>
    ''' Runs whatever query is in strPue and sets the flag when at least one row comes back. On a
    ''' database error the message is shown and the flag stays False.
    ''' </summary>
    Private Sub Existe_Puesto()
        Try
            bolExistePue = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNom)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNom)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                bolExistePue = True
            End If
        Catch errExistePue As Exception
            MessageBox.Show(errExistePue.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            If darPue IsNot Nothing Then darPue.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
#End Region

#Region "Rutinas generales"
    ''' <summary>
    ''' Executes the statement in strDatos as a non-query. bolError is cleared first, so it reflects
    ''' only this call.
    ''' </summary>
    Private Sub Actualiza_datos()
        bolError = False
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch errManto As Exception
            bolError = True
            MessageBox.Show(errManto.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Checks run in this order and stop at the first failure, marking that control: description
    ''' not blank and not starting with a space, then daily wage, hours and days each non-zero after
    ''' parsing. Negative values pass, because only zero is tested.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        ' The first two tests are equivalent; the third rejects text such as " abc".
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
        End If
        Try
            decSueDia = txtSue.Text
        Catch errConvertir As Exception
            decSueDia = 0D
        End Try
        If decSueDia = 0D Then
            Beep()
            ErrorProv.SetError(txtSue, "El sueldo diario debe ser mayor de cero")
            Return False
        Else
            ErrorProv.SetError(txtSue, "")
        End If
        Try
            decHrs = txtHrs.Text
        Catch errConvertir As Exception
            decHrs = 0D
        End Try
        If decHrs = 0D Then
            Beep()
            ErrorProv.SetError(txtHrs, "Las horas por día deben deben ser mayor de cero")
            Return False
        Else
            ErrorProv.SetError(txtHrs, "")
        End If
        Try
            decCan = txtCan.Text
        Catch errConvertir As Exception
            decCan = 0D
        End Try
        If decCan = 0D Then
            Beep()
            ErrorProv.SetError(txtCan, "Los días deben ser mayor de cero")
            Return False
        Else
            ErrorProv.SetError(txtCan, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds an SQL literal. Blank or whitespace-only text becomes the unquoted NULL; otherwise
    ''' single quotes are doubled, and the text is trimmed and wrapped in quotes, e.g. "it's "
    ''' becomes "'it''s'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '-----------------------------------------------------------------------------------------
        '   Función       : PreparaStr(ByVal strValor As String) As String
        '-----------------------------------------------------------------------------------------
        ' Prepara valores para insertar o actualizar (Pasa de espacios vacios 13/05/07)
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    Private Sub Exhibe_mensaje()
        '-----------------------------------------------------------------------------------------
        '   Función       : Exhibe_mensaje()
        '-----------------------------------------------------------------------------------------
        ' Exhibe siempre un messagebox del tipo Yes / No
        Select Case intMensaje
            ' Case 1 stores the button pressed in Respuesta; case 2 shows only OK and leaves
            ' Respuesta unchanged.
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

#End Region

End Class
