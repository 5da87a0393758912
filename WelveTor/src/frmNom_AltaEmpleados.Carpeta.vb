Partial Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

    Public Structure CARPETA
        ''' <summary>
        ''' VBFixedString makes record-based file reads and writes use exactly two characters.
        ''' </summary>
        <VBFixedString(2)> Public Linea As String               '#2
    End Structure

End Class
