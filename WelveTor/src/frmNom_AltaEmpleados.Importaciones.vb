Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Data.Sql
Imports System.Management
Imports System.ServiceModel
Imports Microsoft.VisualBasic.ErrObject
Imports VB = Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports zxing

Partial Public Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
End Class
