' Holds the shared state of a partial class: SQL connections, adapters, commands, readers, data
' sets, string buffers and fixed-size code and description arrays. AutVerNom stores two connection
' strings, picks a Program Files folder, runs Verifica_Version and returns the bolError flag as
' text.
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class ClaActBDNom

    Private cnnBDNom As New SqlConnection
    Private cnnBDNomEmp As New SqlConnection
    Private dapVersion As New SqlDataAdapter
    Private dasVersion As New DataSet
    Private cmdVersion As New SqlCommand
    Private darVersion As SqlDataReader

    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable

    Private dapEmp As New SqlDataAdapter
    Private dasEmp As New DataSet
    Private darEmp As SqlDataReader
    Private cmdEmp As New SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private datEmp As New DataTable


    Private dapNom As New SqlDataAdapter
    Private darNom As SqlDataReader
    Private cmdNom As New SqlCommand
    Private strNom As String

    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private dapDatos As New SqlDataAdapter
    Private strVersion As String
    Private strVector As String
    Private strTip As String
    Private strCve As String
    Private strDesc As String
    Private strDes As String
    Private strVecPos As String
    Private strVecHrs As String
    Private strVecFac As String


    Private intI As Integer
    Private intVer As Integer
    Private intSel As Integer

    Private bolError As Boolean
    ''' <summary>
    ''' When the instance is created, Mid takes the first two characters of the current directory,
    ''' so C:\Apps gives C:\SierraDocs\.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs\"
    Private strTip2 As String = "Tip.Dat"
    Private strTipDat As String = "02"

    Private decPremio As Decimal

    ''' <summary>
    ''' VB array bounds are inclusive, so each array here holds 93 entries, indexed 0 to 92, and
    ''' intMaxBan equals that top index; the pairs below follow the same pattern with 28 and 21.
    ''' </summary>
    Private strCveBS(92), strDesBS(92) As String
    Private intMaxBan As Integer = 92
    Private strCvePerS(28), strDesPerS(28) As String
    Private intMaxPer As Integer = 28
    Private strCveDedS(21), strDesDedS(21) As String
    Private intMaxDed As Integer = 21

    Private modstrcnnBDCnt As String
    Private modstrcnnBDNom As String

    Private bolDllAutVersion As Boolean
    Private strDllMsg As String
    Private strArch As String
    Private strLinea As String
    Private intLin As Integer

    Private strCveEmp, strCveTipReg, strTipReg, strPai, strOrd, strPf, strPm As String
    Private strProgFile As String
    Private strDes2, strPos As String
    Private intMaxLin As Integer
    Private strCveDed, strdesDed As String


    Public Function AutVerNom(ByVal modstrcnnBDCntIn As String, _
                                 ByVal modstrcnnBDNomIn As String) As String


        ' A value of AMD64 selects the x86 Program Files folder; any other value, such as x86,
        ' uses the plain programfiles variable.
        strProgFile = Environment.GetEnvironmentVariable("processor_architecture")
        If strProgFile = "AMD64" Then
            strProgFile = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strProgFile = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' The connection strings are stored before Verifica_Version runs, so they are already set
        ' when it is called.
        modstrcnnBDCnt = modstrcnnBDCntIn
        modstrcnnBDNom = modstrcnnBDNomIn

        Call Verifica_Version()
        bolDllAutVersion = bolError
        ' CStr turns the Boolean into "True" or "False", so callers get a string.
        Return CStr(bolDllAutVersion)

    End Function

End Class
