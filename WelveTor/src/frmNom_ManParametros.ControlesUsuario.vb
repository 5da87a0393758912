Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form
#Region " Controls User "
#End Region
End Class
