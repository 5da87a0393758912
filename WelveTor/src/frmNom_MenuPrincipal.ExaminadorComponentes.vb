Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.CallType
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports WelveTor.clFra

Partial Public Class frmNom_MenuPrincipal
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Examinador de componentes "

#End Region

End Class
