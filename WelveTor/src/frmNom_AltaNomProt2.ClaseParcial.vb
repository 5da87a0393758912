Partial Public Class frmNom_AltaNomProt2
    Inherits System.Windows.Forms.Form

End Class
