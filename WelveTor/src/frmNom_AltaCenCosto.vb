Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Alta, cambio y baja de centros de costo (NomCec). bolExiste, puesto por la última lectura, decide
''' entre UPDATE e INSERT al grabar.
''' </summary>
Public Class frmNom_AltaCenCosto
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Leer_Registro, Existe_Uso and Actualiza_datos all use this one connection. Each sets the
    ''' connection string, opens it and closes it in Finally, so these calls must run one after
    ''' another and never nested.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    ''' <summary>
    ''' True only after Leer_Registro finds a row for the current key. Proceso_cancelar and each new
    ''' read set it back to False.
    ''' </summary>
    Dim bolExiste As Boolean
    ''' <summary>
    ''' Actualiza_datos sets this flag. When it is True, Proceso_grabar and Proceso_borrar skip
    ''' Registra_seguridad.
    ''' </summary>
    Dim bolError As Boolean

    Public Sub New()
        ' Shown modally, so modClaveCec is read only after the lookup form has closed.
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmNom_AltaCenCosto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Starts empty. After the lookup dialog, Consulta_catalogo treats an empty value as no
        ' choice.
        modClaveCec = ""
        Proceso_cancelar()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Índices en tbaPrincipal.Buttons, separadores incluidos.
        Try
            ' Exceptions that the chosen action does not catch itself end up in the single error
            ' box below.
            Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
                Case 2
                    Consulta_catalogo()
                Case 4
                    Proceso_grabar()
                Case 6
                    Proceso_cancelar()
                Case 8
                    Proceso_borrar()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCon.Click
        Consulta_catalogo()
    End Sub

    Private Sub Consulta_catalogo()
        ' Se abre para elegir, no en modo reporte.
        modStaRep = 0
        Dim frmCat As New frmNom_ConsultarCenCosto
        frmCat.ShowDialog()
        If modClaveCec = "" Then
            txtCve.Focus()
        Else
            ' Clearing first turns the next assignment into a real change from "" to the full key.
            ' TextChanged then fires even when the same key was loaded before, and the key box is
            ' enabled again.
            Proceso_cancelar()
            ' Una clave completa dispara txtCve_TextChanged, que la lee.
            txtCve.Text = modClaveCec
        End If
    End Sub

    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Nothing happens until the key reaches MaxLength. A found key and an unknown key both
        ' unlock the description, so an unknown key becomes an insert when saved.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Registro()
            txtCve.Enabled = False
            ActivarInactivar_campos(True)
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Rellena con ceros a la izquierda, p. ej. "7" queda "007".
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And Len(txtCve.Text) > 0 Then
            ' Padding brings the length up to MaxLength, which fires TextChanged and reads the
            ' record. A key already at full length gets StrDup(0, "0") = "" and does not change.
            txtCve.Text = StrDup(txtCve.MaxLength - Len(txtCve.Text), "0") & txtCve.Text
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Only digits and control keys get through. Enter is also a control key but is dropped
        ' here, so it is handled only by KeyDown.
        If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Or e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Escape Then Proceso_cancelar()
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        ' Buttons 4, 6 and 8 follow the description box. Button 2 is never disabled here, so the
        ' lookup stays available.
        txtDesc.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
    End Sub

    Private Sub Proceso_cancelar()
        bolExiste = False
        ' This fires TextChanged with length 0, which reads nothing.
        txtCve.Text = ""
        txtDesc.Text = ""
        ErrorProv.SetError(txtDesc, "")
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Leer_Registro()
        ' Both are reset before the query, so a failed read leaves bolExiste False and the
        ' description empty.
        bolExiste = False
        txtDesc.Text = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand("SELECT NomCec_Nombre FROM NomCec WHERE NomCec_Clave = @Cve", cnnBDNom)
            cmdDatos.Parameters.AddWithValue("@Cve", txtCve.Text.Trim)
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.Read Then
                bolExiste = True
                ' A row whose name is NULL still counts as existing. The description just stays
                ' empty.
                If Not darDatos.IsDBNull(0) Then txtDesc.Text = darDatos.GetString(0).Trim
            End If
            darDatos.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' Igual que en los demás catálogos: ni vacía ni empezando con espacio.
        If txtDesc.Text.Trim = "" Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, "Este campo requiere información")
            txtDesc.Focus()
            Exit Sub
        End If
        If bolExiste Then
            Actualiza_datos("UPDATE NomCec SET NomCec_Nombre = @Des WHERE NomCec_Clave = @Cve")
            strTipo = "M"
            strActividad = "Modificación: Centro de costo, " & txtCve.Text & ", " & txtDesc.Text.Trim
        Else
            Actualiza_datos("INSERT INTO NomCec (NomCec_Clave, NomCec_Nombre) VALUES (@Cve, @Des)")
            strTipo = "A"
            strActividad = "Alta: Centro de costo, " & txtCve.Text & ", " & txtDesc.Text.Trim
        End If
        ' Registra_seguridad runs only when the statement raised no error, using the strTipo and
        ' strActividad set just above.
        If Not bolError Then
            Registra_seguridad()
            Beep()
        End If
        ' This runs whether or not the statement failed, so the typed text is cleared either way.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        ' No se borra una clave que todavía usa un departamento (NomDep_Cec).
        If Existe_Uso() Then
            MessageBox.Show("No se permite la baja de este centro de costo" & vbCr & txtCve.Text & "  " & txtDesc.Text.Trim & vbCr & _
                            "Está asignado a un departamento. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            ' Reached only when Existe_Uso found no department using the key and the user chose
            ' Yes.
            Actualiza_datos("DELETE FROM NomCec WHERE NomCec_Clave = @Cve")
            If Not bolError Then
                strTipo = "B"
                strActividad = "Baja: Centro de costo, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        End If
        Proceso_cancelar()
    End Sub

    Private Function Existe_Uso() As Boolean
        ' Starts True, so a failure in the count, caught below, reports the key as in use and
        ' blocks the delete.
        Existe_Uso = True
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand("SELECT COUNT(*) FROM NomDep WHERE NomDep_Cec = @Cve", cnnBDNom)
            cmdDatos.Parameters.AddWithValue("@Cve", txtCve.Text.Trim)
            ' For example, two departments with this key give a count of 2, so the result is True.
            Existe_Uso = CInt(cmdDatos.ExecuteScalar()) > 0
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
    End Function

    Private Sub Actualiza_datos(ByVal strDatos As String)
        ' Cleared first, so each call reports only its own statement.
        bolError = False
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            ' Every statement gets both parameters. The DELETE text uses only @Cve.
            cmdDatos.Parameters.AddWithValue("@Cve", txtCve.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Des", txtDesc.Text.Trim)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub

End Class
