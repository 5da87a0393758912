Option Explicit On

'Años, meses y días cumplidos entre mdatFecIni y mdatFecFin, en mintAnos, mintMeses y mintDias.
Public Class claseCalcularEdad
    Public Sub Calcular_Edad()
        Dim datIni As Date = mdatFecIni.Date
        Dim datFin As Date = mdatFecFin.Date
        mintAnos = 0 : mintMeses = 0 : mintDias = 0
        If datFin < datIni Then Exit Sub
        mintAnos = datFin.Year - datIni.Year
        If datIni.AddYears(mintAnos) > datFin Then mintAnos = mintAnos - 1
        datIni = datIni.AddYears(mintAnos)
        Do While datIni.AddMonths(mintMeses + 1) <= datFin
            mintMeses = mintMeses + 1
        Loop
        mintDias = (datFin - datIni.AddMonths(mintMeses)).Days
    End Sub
End Class
