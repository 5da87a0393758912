Option Explicit On

Imports System.Net.NetworkInformation

'Licencia de cada adaptador de red: los últimos 6 dígitos hexadecimales de su dirección MAC,
'en modLicMacAdr(1..10); los lugares sin adaptador quedan en "".
Public Class claseMacAdr
    Public Sub Licencia_MacAdr()
        Llenar_LicMacAdr(True)
    End Sub

    Friend Shared Sub Llenar_LicMacAdr(ByVal bolSoloActivos As Boolean)
        Dim intI As Integer
        Dim strMac As String
        For intI = 1 To 10
            modLicMacAdr(intI) = ""
        Next
        intI = 0
        Try
            For Each nicAdaptador As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If nicAdaptador.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                If bolSoloActivos AndAlso nicAdaptador.OperationalStatus <> OperationalStatus.Up Then Continue For
                strMac = nicAdaptador.GetPhysicalAddress().ToString()
                If strMac.Length < 6 OrElse strMac.Trim("0"c) = "" Then Continue For
                intI = intI + 1
                modLicMacAdr(intI) = strMac.Substring(strMac.Length - 6)
                If intI = 10 Then Exit For
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class

'Windows Vista y posteriores: también los adaptadores desconectados.
Public Class claseMacAdrVista
    Public Sub Licencia_MacAdrVista()
        claseMacAdr.Llenar_LicMacAdr(False)
    End Sub
End Class

'mLicPc: la licencia de esta pc. Es la autorizada (mLicAutPc) si algún adaptador la tiene;
'si no, la del primer adaptador ("000000" sin adaptadores), que el menú muestra al rechazar.
Public Class claseLeerLicMacAdr
    Public Sub Leer_LicenciaMac()
        Dim intI As Integer
        claseMacAdr.Llenar_LicMacAdr(False)
        mLicPc = If(modLicMacAdr(1) = "", "000000", modLicMacAdr(1))
        For intI = 1 To 10
            If modLicMacAdr(intI) <> "" AndAlso modLicMacAdr(intI) = mLicAutPc Then
                mLicPc = mLicAutPc
                Exit For
            End If
        Next
    End Sub
End Class
