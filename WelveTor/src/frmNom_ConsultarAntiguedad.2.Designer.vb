Partial Class frmNom_ConsultarAntiguedad
    Inherits System.Windows.Forms.Form

End Class
