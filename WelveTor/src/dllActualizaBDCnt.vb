' Stand-in for the maker's library dllActualizaBDCnt, which is not in the repository: AutVerCnt checks CntVersion and
' makes no schema step.
Option Explicit On

Imports System.Data.SqlClient

Namespace Global.dllActualizaBDCnt
    'Versión de la base de contabilidad (CntVersion), al modo de dllActualizaBDNom.ClaActBDNom.AutVerNom.
    'No se conocen los pasos de actualización de BDCnt, así que sólo informa si está al día:
    'devuelve "True" (error) si el vector no tiene los 12 pasos marcados o no se pudo leer.
    Public Class claActBDCnt
        Private intMaxVer As Integer = 12

        Public Function AutVerCnt(ByVal modstrcnnBDCntIn As String, ByVal modstrcnnBDOpeIn As String) As String
            Dim cnnBDCnt As New SqlConnection
            Dim cmdVersion As New SqlCommand
            Dim strVector As String = ""
            Dim intI, intVer As Integer
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCntIn
                cnnBDCnt.Open()
                cmdVersion = New SqlCommand("SELECT * FROM CntVersion", cnnBDCnt)
                Using darVersion As SqlDataReader = cmdVersion.ExecuteReader()
                    If darVersion.Read() Then strVector = darVersion.GetString(0).Trim()
                End Using
            Catch ex As Exception
                Return CStr(True)
            Finally
                cmdVersion.Dispose()
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
            For intI = 1 To 100
                If Mid(strVector, intI, 1) = "1" Then intVer = intVer + 1
            Next
            Return CStr(intVer <> intMaxVer)
        End Function
    End Class
End Namespace
