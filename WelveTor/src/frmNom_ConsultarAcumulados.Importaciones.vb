Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
'Imports Interop

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.ReportSource
Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form
End Class
