' Stand-ins for the maker's libraries dllActualizaSsDat, dllActualizaSsKey and dllInstServSierra, which are not in the
' repository: the ss.dat folder (no ss.dat is made), the online licence check against the maker's fixed host, and a
' Windows service installer that does nothing here.
Option Explicit On

Imports System.IO
Imports System.Data.SqlClient
Imports WelveTor

Namespace Global.dllActualizaSsDat
    'Carpeta de ss.dat en Program Files (si la máquina no tiene, no se crea nada). El archivo lo
    'entrega el fabricante: aquí no se crea.
    Public Class claActSsDat
        Public Sub Instalar_SsDat()
            Try
                If Ruta_PF() <> "" Then Directory.CreateDirectory(Path.GetDirectoryName(Ruta_SsDat()))
            Catch ex As Exception
            End Try
        End Sub

        Public Shared Function Ruta_SsDat() As String
            Return Ruta_PF() & "\Utilerias Nortec\Utilerias de Base de Datos SQL\ss.dat"
        End Function

        Private Shared Function Ruta_PF() As String
            If Environment.GetEnvironmentVariable("processor_architecture") = "AMD64" Then
                Return Environment.GetEnvironmentVariable("programfiles(x86)")
            End If
            Return Environment.GetEnvironmentVariable("programfiles")
        End Function
    End Class
End Namespace

Namespace Global.dllActualizaSsKey
    'Verifica la licencia (licencia y pc, sin "_") en BDAut, en el servidor fijo del fabricante.
    'Si no responde no hay verificación y el arranque sigue.
    Public Class claActSsKey
        Public Function AutSsKey(ByVal strKey As String, ByVal strAccBD As String, ByVal strClaveLic As String, ByVal strNomSvrSql As String) As Boolean
            Dim cnnBDAut As New SqlConnection
            Dim cmdAut As New SqlCommand
            Try
                cnnBDAut.ConnectionString = "Data Source=sqlserver.example,1433;User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDAut;Connect Timeout=5"
                cnnBDAut.Open()
                cmdAut = New SqlCommand("SELECT COUNT(*) FROM AutLicencias WHERE AutLicencias_Cve = @Cve", cnnBDAut)
                cmdAut.Parameters.AddWithValue("@Cve", Replace(strKey, "_", ""))
                Return CInt(cmdAut.ExecuteScalar()) > 0
            Catch ex As Exception
                Return False
            Finally
                cmdAut.Dispose()
                cnnBDAut.Close()
                cnnBDAut.Dispose()
            End Try
        End Function
    End Class
End Namespace

Namespace Global.dllInstServSierra
    'No hay servicio de Windows aquí: no se instala ni se activa nada.
    Public Class claInstServSierra
        Public Sub Instalar_ServicioSierra()
        End Sub
    End Class
End Namespace
