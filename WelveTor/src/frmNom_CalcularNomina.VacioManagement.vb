Imports System.Management


Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


End Class
