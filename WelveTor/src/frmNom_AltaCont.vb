' Maintains rows of the NomCto table keyed by a three-digit code. The user types or picks a key,
' the form reads that key's description, and saving either updates the existing row or inserts a
' new one; deleting asks for confirmation first. The read methods set bolExisteRep, and the write
' methods build SQL text and run it through Actualiza_datos, which opens and closes the connection
' on each call. After each successful write the form sets strTipo and strActividad and calls
' Registra_seguridad. Proceso_cancelar then returns the form to key entry.
Imports System.Data.SqlClient

Partial Public Class frmNom_AltaCont

    Dim claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New System.Data.SqlClient.SqlConnection
    Private dapRep As New System.Data.SqlClient.SqlDataAdapter
    Private cmdRep As New System.Data.SqlClient.SqlCommand
    Private darRep As System.Data.SqlClient.SqlDataReader
    ''' <summary>
    ''' The SQL text last built is kept here, and Existe_RepPer runs whatever it holds, so callers
    ''' must set it first.
    ''' </summary>
    Private dasRep As New DataSet
    Private strRep As String
    Private strDatos As String
    Private cmdDatos As New System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' Set by the read methods; Proceso_grabar uses it to choose UPDATE over INSERT.
    ''' </summary>
    Private bolExisteRep As Boolean
    ''' <summary>
    ''' Selects the dialog Exhibe_mensaje shows; for choice 1 the button pressed is stored in
    ''' Respuesta.
    ''' </summary>
    Private intMensaje As Integer
    Private Respuesta
    Private bolError As Boolean
    Private strTemporal As String
    Private MsgErr(10) As String
    Private intI, intJ As Integer
    Private strClaveIns As String = ""
    Private decCan As Decimal = 0
    Private intMax As Integer = 20
    Dim claRegSeg As New claseRegistraSeguridad

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


    ''' <summary>
    ''' Error texts must be loaded before ValidaDesc can show them. The description box and the edit
    ''' buttons stay disabled until a key has been entered.
    ''' </summary>
    Private Sub frmNom_AltaCont_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveRep = ""
        strRep = ""
        Msg_Error()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Focus()
    End Sub


    ''' <summary>
    ''' Clears both boxes so nothing typed is left in the controls after the form closes.
    ''' </summary>
    Private Sub frmNom_AltaCont_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCve.Focus()
    End Sub


    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' The button indices here match the ones ActivarInactivar_campos toggles, so save, cancel
        ' and delete only react once a key is loaded.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar contratos
                Try
                    Dim frmForma As New frmNom_ConsultarContratos
                    frmForma.ShowDialog()
                    ' The lookup dialog is read through modClaveRep. An empty value means nothing
                    ' was picked; Load clears it before first use.
                    If modClaveRep = "" Then
                        txtCve.Focus()
                    Else
                        txtCve.Text = modClaveRep
                        Proceso_claveRep()
                        txtDesc.Focus()
                    End If
                Catch excError As Exception
                End Try
            Case 8 'Grabar
                Try
                    Proceso_grabar()
                Catch excError As Exception
                End Try
            Case 10 'Cancelar
                Try
                    Proceso_cancelar()
                Catch excError As Exception
                End Try
            ' Existe_RepPer refreshes bolExisteRep from vwRep before the delete prompt.
            ' Proceso_borrar asks for confirmation whatever that result is.
            Case 12 'Borrar
                strRep = "SELECT * FROM vwRep WHERE aCve = " & PreparaStr(txtCve.Text)
                Existe_RepPer()
                Proceso_borrar()
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
        End Select
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' The key is taken as complete once its length reaches MaxLength. The record is then
        ' loaded and the key box is locked until cancel or save re-enables it.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Proceso_claveRep()
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub


    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown

        ' Enter or Down left-pads a short key to three digits, so "7" becomes "007". With a
        ' MaxLength of three, that new text reaches the limit and TextChanged loads the record.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) <> 0 Then
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Esc are swallowed. Other characters are blocked unless they are digits or
        ' control keys, so Backspace still works.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up or Escape in the description drops unsaved edits and returns to key entry.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    ''' <summary>
    ''' Does the same as toolbar button 2, but without the exception guard.
    ''' </summary>
    Private Sub mnuConRep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConRep.Click
        Dim frmForma As New frmNom_ConsultarContratos
        frmForma.ShowDialog()
        If modClaveRep = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modClaveRep
            Proceso_claveRep()
            txtDesc.Focus()
        End If
    End Sub


    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        '--------------------
        ErrorProv.SetError(txtDesc, "")
    End Sub

    ''' <summary>
    ''' Toggles the description box together with toolbar buttons 4, 8, 10 and 12 as one group.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub

    Private Sub Proceso_claveRep()
        ActivarInactivar_campos(True)
        Leer_Contrato()
        txtDesc.Focus()
    End Sub

    ''' <summary>
    ''' bolExisteRep becomes True only when a row is actually read. The description comes from the
    ''' second column, and a failure reading it, such as a null value, leaves the box as it was.
    ''' </summary>
    Private Sub Leer_Contrato()
        Try
            bolExisteRep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strRep = "SELECT * FROM NomCto WHERE NomCto_Cve = " & PreparaStr(txtCve.Text)
            cmdRep = New SqlCommand(strRep, cnnBDNom)
            dapRep.SelectCommand = New SqlCommand(strRep, cnnBDNom)
            darRep = cmdRep.ExecuteReader()
            If darRep.HasRows Then
                If darRep.Read Then
                    Try
                        txtDesc.Text = darRep.GetString(1).Trim
                    Catch excError As Exception
                    End Try
                    bolExisteRep = True
                End If
            End If
        Catch excError As Exception
            MessageBox.Show(excError.Message)
        Finally
            ' Cleanup runs on success and on error, so the connection is closed before any later
            ' method reopens it.
            cmdRep.Dispose()
            dapRep.Dispose()
            If darRep IsNot Nothing Then darRep.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Nothing reaches the database unless the description passes ValidaDesc.
    ''' </summary>
    Private Sub Proceso_grabar()
        If Not ValidaDesc() Then
            txtDesc.Focus()
            Exit Sub
        End If
        '------------------
        Try
            ' A key already read from NomCto is updated; any other key is inserted and marked as
            ' existing.
            If bolExisteRep Then
                strRep = "UPDATE NomCto SET NomCto_Des = " & PreparaStr(txtDesc.Text) & " WHERE NomCto_Cve = " & PreparaStr(txtCve.Text)
                dapRep.UpdateCommand = New SqlCommand(strRep, cnnBDNom)
                strDatos = strRep
                Actualiza_datos()
                ' The audit values are set only after Actualiza_datos returns. A failed statement
                ' therefore skips the audit and goes straight to the error box.
                strTipo = "M"
                strActividad = "Modificación: Reporte personalizado, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                bolExisteRep = True
                strRep = "INSERT INTO NomCto VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(txtDesc.Text) & ")"
                dapRep.InsertCommand = New SqlCommand(strRep, cnnBDNom)
                strDatos = strRep
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Reporte personalizado, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch excError As Exception
            MessageBox.Show(excError.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRep.Dispose()
        End Try
        '--------------------
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub


    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        ' The row is deleted only if the user answers Yes. Either way the form is cleared
        ' afterwards.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strRep = "DELETE NomCto WHERE NomCto_Cve = " & PreparaStr(txtCve.Text)
                dapRep.DeleteCommand = New SqlCommand(strRep, cnnBDNom)
                strDatos = strRep
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Reporte personalizado, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            Catch excError As Exception
                MessageBox.Show(excError.Message)
            Finally
                dapRep.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub


    ''' <summary>
    ''' Only checks whether the query in strRep returns any rows; it reads no values.
    ''' </summary>
    Private Sub Existe_RepPer()
        Try
            bolExisteRep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdRep = New SqlCommand(strRep, cnnBDNom)
            dapRep.SelectCommand = New SqlCommand(strRep, cnnBDNom)
            darRep = cmdRep.ExecuteReader()
            If darRep.HasRows Then
                bolExisteRep = True
            End If
        Catch excError As Exception
            MessageBox.Show(excError.Message)
        Finally
            cmdRep.Dispose()
            dapRep.Dispose()
            If darRep IsNot Nothing Then darRep.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query. Exceptions are rethrown after cleanup so the caller can show
    ''' the message and skip auditing.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Fills slots 0 to 7 of the 11-element array. ValidaDesc reads slot 0.
    ''' </summary>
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

    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description or one that starts with a space. The error icon is shown
        ' beside the box and cleared again once the text is accepted.
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
            Return True
        End If
    End Function

    ''' <summary>
    ''' A blank or all-space value becomes the unquoted literal NULL. Otherwise quotes are doubled,
    ''' the value is trimmed and it is wrapped in quotes, so " ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        '----------------------------------------------
        strValor = Replace(strValor, "'", "''")
        strValor = "'" & strValor.Trim & "'"
        Return strValor
    End Function


    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            ' Only this choice stores an answer; choice 2 is purely informative.
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

End Class
