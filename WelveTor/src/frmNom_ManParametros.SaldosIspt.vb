Option Strict Off
Option Explicit On

Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form

    ' Campos de una línea del archivo de saldos de ISPT (clave, nombre, a favor, saldo).
    Private arrValores() As String

End Class
