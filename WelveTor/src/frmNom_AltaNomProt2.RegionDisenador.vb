Imports System.Data.SqlClient
Imports System.Double
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmNom_AltaNomProt2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

End Class
