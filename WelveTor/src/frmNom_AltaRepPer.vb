Imports System.Data.SqlClient

Partial Public Class frmNom_AltaRepPer

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Declaraciones "
    ''' <summary>
    ''' Shared logo helper; Load asks it to prepare the image and then reads it through
    ''' clase_imgLogo, so the two calls must stay in that order.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New SqlConnection
    Private cmdRep As New SqlCommand
    ''' <summary>
    ''' Kept as a field so the Finally block in Leer_Reporte can close whatever reader the Try block
    ''' opened.
    ''' </summary>
    Private darRep As SqlDataReader
    Private dapRep As New SqlDataAdapter
    Private dasRep As New DataSet
    Private davRep As New DataView
    Private strRep As String
    ''' <summary>
    ''' Set only by Leer_Reporte when the key is found. It chooses UPDATE over INSERT in
    ''' Proceso_grabar and is required for enabling the Borrar button.
    ''' </summary>
    Private bolExisteRep As Boolean
    Private Respuesta
#End Region

    ''' <summary>
    ''' The grid is filled first, then Proceso_cancelar clears the fields and leaves only the key
    ''' box editable.
    ''' </summary>
    Private Sub frmNom_AltaRepPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Exhibe_grid()
        Proceso_cancelar()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Button indices 1, 3 and 5 are the same ones ActivarInactivar_campos enables and
        ' disables.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1 'Grabar
                Proceso_grabar()
            Case 3 'Cancelar
                Proceso_cancelar()
            Case 5 'Borrar
                Proceso_borrar()
        End Select
    End Sub

    'Al completar los 3 dígitos de la clave se lee el reporte
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' KeyDown pads a short key to three characters, for example "7" becomes "007". That
        ' assignment raises this handler again, and the lookup runs once the length reaches
        ' MaxLength.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Reporte()
            ' Leer_Reporte must run first, because the Borrar button's state depends on the
            ' bolExisteRep value it sets.
            ActivarInactivar_campos(True)
            txtCve.Enabled = False
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If (e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down) AndAlso Len(txtCve.Text) <> 0 Then
            ' For example, "12" becomes "012".
            txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
        ' Enter is also swallowed, so it only triggers the padding in KeyDown and never reaches
        ' the box.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub grdRep_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRep.DoubleClick
        ' -1 means the grid has no current row.
        If grdRep.CurrentRowIndex <> -1 Then
            ' Clearing first unlocks the key box and resets the flags. Assigning the key then
            ' raises TextChanged, which loads the row as if it had been typed.
            Proceso_cancelar()
            txtCve.Text = davRep(grdRep.CurrentRowIndex).Item("aCve").ToString.Trim
        End If
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        tbaPrincipal.Buttons(1).Enabled = bolValor
        tbaPrincipal.Buttons(3).Enabled = bolValor
        ' Borrar is enabled only while editing a key that already exists.
        tbaPrincipal.Buttons(5).Enabled = bolValor And bolExisteRep
    End Sub

    Private Sub Proceso_cancelar()
        bolExisteRep = False
        ' Clearing the key raises TextChanged, but at length zero no lookup runs.
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Leer_Reporte()
        Try
            ' Reset before the query, so a missing key or a failed query leaves the form in insert
            ' mode.
            bolExisteRep = False
            txtDesc.Text = ""
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            strRep = "SELECT NomRep_Des FROM NomRep WHERE NomRep_Cve = @Cve"
            cmdRep = New SqlCommand(strRep, cnnBDNom)
            cmdRep.Parameters.AddWithValue("@Cve", txtCve.Text)
            darRep = cmdRep.ExecuteReader()
            If darRep.Read() Then
                ' A NULL description leaves the box empty, but the key still counts as existing.
                If Not darRep.IsDBNull(0) Then txtDesc.Text = darRep.GetString(0).Trim
                bolExisteRep = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Open or ExecuteReader can fail before any reader exists, so the reader is checked
            ' before closing.
            If Not darRep Is Nothing Then darRep.Close()
            cmdRep.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' A blank description is rejected and the entered key is kept, so the user can type a
        ' description and save again.
        If txtDesc.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtDesc, "Este campo requiere información")
            txtDesc.Focus()
            Exit Sub
        End If
        If bolExisteRep Then
            ' strTipo and strActividad are shared with Registra_seguridad. For example, a new key
            ' "007" with description "Sueldos" is logged as "Alta: Reporte personalizado, 007,
            ' Sueldos".
            strRep = "UPDATE NomRep SET NomRep_Des = @Des WHERE NomRep_Cve = @Cve"
            strTipo = "M"
            strActividad = "Modificación: Reporte personalizado, "
        Else
            strRep = "INSERT INTO NomRep (NomRep_Cve, NomRep_Des) VALUES (@Cve, @Des)"
            strTipo = "A"
            strActividad = "Alta: Reporte personalizado, "
        End If
        strActividad = strActividad & txtCve.Text & ", " & txtDesc.Text.Trim
        ' The action is logged only on success. The grid refresh and the reset run either way.
        If Actualiza_datos() Then
            Registra_seguridad()
            Beep()
        End If
        Exhibe_grid()
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        ' Button2 makes No the default answer.
        Respuesta = MessageBox.Show("Desea borrar el reporte " & txtCve.Text & "?", "Confirmar borrado!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            strRep = "DELETE FROM NomRep WHERE NomRep_Cve = @Cve"
            strTipo = "B"
            strActividad = "Baja: Reporte personalizado, " & txtCve.Text & ", " & txtDesc.Text.Trim
            If Actualiza_datos() Then
                Registra_seguridad()
                Beep()
            End If
            Exhibe_grid()
        End If
        ' The form is reset whether or not the delete was confirmed.
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Runs the statement the caller left in strRep. It returns False after showing the error, so
    ''' callers skip logging.
    ''' </summary>
    Private Function Actualiza_datos() As Boolean
        Try
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            cmdRep = New SqlCommand(strRep, cnnBDNom)
            cmdRep.Parameters.AddWithValue("@Cve", txtCve.Text)
            ' The DELETE statement has no @Des, so that parameter is added only when the text uses
            ' it.
            If strRep.Contains("@Des") Then cmdRep.Parameters.AddWithValue("@Des", txtDesc.Text.Trim)
            cmdRep.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            cmdRep.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Function

    Private Sub Exhibe_grid()
        Try
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            ' The aCve alias is what grdRep_DoubleClick reads from the view.
            dapRep.SelectCommand = New SqlCommand("SELECT NomRep_Cve AS aCve, NomRep_Des AS aDes FROM NomRep ORDER BY NomRep_Cve", cnnBDNom)
            dasRep = New DataSet
            dapRep.Fill(dasRep, "grdRep")
            ' davRep is replaced on each refresh, so row indexes from the grid always match the
            ' view just bound.
            davRep = dasRep.Tables("grdRep").DefaultView
            grdRep.DataSource = davRep
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapRep.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
End Class
