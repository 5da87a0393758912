Option Explicit On

'Importe con letra para recibos: 1234.56 en pesos da "(MIL DOSCIENTOS TREINTA Y CUATRO PESOS 56/100";
'el que llama agrega " M.N.)".
Public Class claseImporteAtexto
    ''' <summary>
    ''' Fill the three public fields, call Clase_ConvierteImporteAtexto, then read Clase_StrImporte;
    ''' nothing is computed until that call.
    ''' </summary>
    Public Clase_DblImporte As Double
    Public Clase_StrMoneda As String
    Public Clase_StrImporte As String

    ''' <summary>
    ''' Indexes 0 to 29 give the whole number below thirty; 21 uses the short form "VEINTIUN", so
    ''' 21000 reads "VEINTIUN MIL".
    ''' </summary>
    Private strUnidades() As String = {"", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", _
        "DIEZ", "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISEIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", _
        "VEINTE", "VEINTIUN", "VEINTIDOS", "VEINTITRES", "VEINTICUATRO", "VEINTICINCO", "VEINTISEIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    ''' <summary>
    ''' Slots 0 to 2 stay empty because Centenas takes any remainder under 30 from strUnidades.
    ''' </summary>
    Private strDecenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Private strCentenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}

    Public Sub Clase_ConvierteImporteAtexto()
        ' Abs means a negative amount is written like a positive one. Rounding to cents first
        ' keeps the centavos between 0 and 99.
        Dim decImporte As Decimal = Math.Round(Math.Abs(CDec(Clase_DblImporte)), 2)
        Dim lngEnteros As Long = CLng(Decimal.Truncate(decImporte))
        Dim intCentavos As Integer = CInt((decImporte - lngEnteros) * 100)
        Dim strMoneda As String
        If Clase_StrMoneda = "D" Then
            ' Singular only when the whole part is exactly 1, so 1.50 gives "UN DOLAR 50/100". "D"
            ' picks dollars; any other value, including Nothing, gives pesos.
            strMoneda = If(lngEnteros = 1, "DOLAR", "DOLARES")
        Else
            strMoneda = If(lngEnteros = 1, "PESO", "PESOS")
        End If
        'Millones cerrados: "UN MILLON DE PESOS"
        If lngEnteros >= 1000000 AndAlso lngEnteros Mod 1000000 = 0 Then strMoneda = "DE " & strMoneda
        ' 0.05 gives "(CERO PESOS 05/100"; centavos always take two digits.
        Clase_StrImporte = "(" & If(lngEnteros = 0, "CERO", Numero_Letras(lngEnteros)) & " " & strMoneda & " " & intCentavos.ToString("00") & "/100"
    End Sub

    Private Function Numero_Letras(ByVal lngNum As Long) As String
        Dim strTexto As String = ""
        If lngNum >= 1000000 Then
            ' Recurses on the count of millions, so 2500000 gives "DOS MILLONES QUINIENTOS MIL".
            strTexto = If(lngNum \ 1000000 = 1, "UN MILLON", Numero_Letras(lngNum \ 1000000) & " MILLONES")
            lngNum = lngNum Mod 1000000
        End If
        If lngNum >= 1000 Then
            strTexto = strTexto & " " & If(lngNum \ 1000 = 1, "MIL", Numero_Letras(lngNum \ 1000) & " MIL")
            lngNum = lngNum Mod 1000
        End If
        If lngNum > 0 Then strTexto = strTexto & " " & Centenas(CInt(lngNum))
        Return strTexto.Trim()
    End Function

    Private Function Centenas(ByVal intNum As Integer) As String
        ' Only exactly 100 is "CIEN"; 101 goes on to "CIENTO UN".
        If intNum = 100 Then Return "CIEN"
        Dim strTexto As String = strCentenas(intNum \ 100)
        intNum = intNum Mod 100
        If intNum >= 30 Then
            strTexto = strTexto & " " & strDecenas(intNum \ 10) & If(intNum Mod 10 > 0, " Y " & strUnidades(intNum Mod 10), "")
        ElseIf intNum > 0 Then
            strTexto = strTexto & " " & strUnidades(intNum)
        End If
        Return strTexto.Trim()
    End Function
End Class
