Option Explicit On

'Abre el manual (modPathMan & modManualSis) en el sitio de documentos (mstrUrl, de ss.dat).
Public Class claseManualUsuario
    Public Sub Proc_ManualUsuario()
        Try
            If mstrUrl = "" Then Throw New ApplicationException("No hay acceso al sitio de documentos.")
            Process.Start(mstrUrl & modPathMan & modManualSis)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCr & "No se pudo abrir el manual " & modManualSis, "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class
