Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "


#End Region


End Class
