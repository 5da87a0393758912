Option Explicit On

Imports System.Data.SqlClient

'Bitácora de seguridad: un renglón en NomSeguridad de la BDNom en uso (ver frmNom_ConsultarSeguridad).
Public Class claseRegistraSeguridad
    Public NumeroUsuario As String
    Public NombreUsuario As String
    Public Tipo As String
    Public Actividad As String

    ''' <summary>
    ''' Opens its own connection to modstrcnnBDNom on every call. An error only shows a message box
    ''' and is not rethrown, so the caller goes on either way.
    ''' </summary>
    Public Sub Registra_Seguridad()
        Dim cnnBDNom As New SqlConnection
        Dim cmdSeg As New SqlCommand
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdSeg = New SqlCommand("INSERT INTO NomSeguridad (NomSeguridad_Fec, NomSeguridad_Usu, NomSeguridad_Nom, NomSeguridad_Tip, NomSeguridad_Act) " & _
                                    "VALUES (@Fec, @Usu, @Nom, @Tip, @Act)", cnnBDNom)
            ' The time is the local machine's Now, not the server's.
            cmdSeg.Parameters.Add("@Fec", SqlDbType.DateTime).Value = Now
            ' Empty fields are sent as "" instead of NULL. The declared sizes (10, 80, 1, 250) cut
            ' longer values when sent.
            cmdSeg.Parameters.Add("@Usu", SqlDbType.VarChar, 10).Value = If(NumeroUsuario, "")
            cmdSeg.Parameters.Add("@Nom", SqlDbType.VarChar, 80).Value = If(NombreUsuario, "")
            cmdSeg.Parameters.Add("@Tip", SqlDbType.VarChar, 1).Value = If(Tipo, "")
            cmdSeg.Parameters.Add("@Act", SqlDbType.VarChar, 250).Value = If(Actividad, "")
            cmdSeg.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al registrar seguridad: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even when the open or the insert fails, so the connection is always released.
            cmdSeg.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
End Class
