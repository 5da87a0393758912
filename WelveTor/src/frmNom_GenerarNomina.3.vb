Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

End Class
