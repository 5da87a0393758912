Option Explicit On

'Descifra la primera línea de ss.dat y de los archivos .key. El algoritmo y la llave del fabricante no
'están en el repositorio, así que aquí no hay descifrador: siempre devuelve "", las lecturas de
'ss.dat y de licencias quedan vacías y el arranque se detiene en su mensaje de protección.
Public Class EncDecMD5
    Public Function DecryptPassword(ByVal strTexto As String) As String
        Return ""
    End Function
End Class
