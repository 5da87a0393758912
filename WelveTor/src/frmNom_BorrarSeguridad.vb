Imports System.Data.SqlClient

Partial Public Class frmNom_BorrarSeguridad

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Declaraciones "
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New SqlConnection
    Private cmdSeg As New SqlCommand
    Private strSeg As String
    Private Respuesta
#End Region

    Private Sub frmNom_BorrarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' The cutoff defaults to one month back. If the picker already held that date, no change
        ' is raised and no count is taken.
        dtpFec.Value = Today.AddMonths(-1) 'ValueChanged cuenta los registros
    End Sub

    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        Contar_Registros()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1 'Borrar
                ' Button2 makes No the default answer.
                Respuesta = MessageBox.Show("Desea borrar la bitácora de seguridad" & Chr(13) & "hasta el " & dtpFec.Value.ToShortDateString & "?", "Confirmar proceso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    ' The deletion is logged only if it succeeded. The count is refreshed either
                    ' way, so the label shows how many rows remain.
                    If Borrar_Seguridad() Then
                        strTipo = "B"
                        strActividad = "Baja: Bitácora de seguridad hasta el " & dtpFec.Value.ToShortDateString
                        Registra_seguridad()
                    End If
                    Contar_Registros()
                    Cursor.Current = Cursors.Default
                End If
        End Select
    End Sub

    'Cuenta los registros hasta la fecha elegida (incluida)
    Private Sub Contar_Registros()
        Try
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            ' Comparing against the next day's midnight includes the whole chosen day. For
            ' example, a choice of 15 March counts every record before 16 March 00:00, whatever
            ' the time of day.
            strSeg = "SELECT COUNT(*) FROM NomSeguridad WHERE NomSeguridad_Fec < @Fec"
            cmdSeg = New SqlCommand(strSeg, cnnBDNom)
            cmdSeg.Parameters.Add("@Fec", SqlDbType.DateTime).Value = dtpFec.Value.Date.AddDays(1)
            lblReg.Text = CStr(cmdSeg.ExecuteScalar())
        Catch ex As Exception
            ' On failure the label shows 0 rather than a stale count.
            lblReg.Text = "0"
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdSeg.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Function Borrar_Seguridad() As Boolean
        Try
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            ' Uses the same bound as Contar_Registros, so the count shown before confirming
            ' matches what is deleted.
            strSeg = "DELETE FROM NomSeguridad WHERE NomSeguridad_Fec < @Fec"
            cmdSeg = New SqlCommand(strSeg, cnnBDNom)
            cmdSeg.Parameters.Add("@Fec", SqlDbType.DateTime).Value = dtpFec.Value.Date.AddDays(1)
            cmdSeg.ExecuteNonQuery()
            ' The beep sounds only when the delete succeeded.
            Beep()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            cmdSeg.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Function
End Class
