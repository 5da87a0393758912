' Holds the form's database and helper objects: six independent SqlConnection instances, plus the
' commands, data adapters, data sets, views and tables that go with them, all created when the
' form is constructed. It also holds folder fragments, default key strings and two control arrays.
' The constructor only builds the designer layout. Dispose releases the designer components and
' then always hands off to the base form.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Management
Imports System.Xml.XPath
Imports System.Security.Principal
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.ServiceModel

Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As claseExhibeLogo = New claseExhibeLogo()
    ''' <summary>
    ''' Each connection is created without a connection string, so one must be assigned before Open
    ''' is called.
    ''' </summary>
    Private cnnBDNom As SqlConnection = New SqlConnection()
    Private cnnBDNomCon As SqlConnection = New SqlConnection()
    Private cnnBDNomEmp As SqlConnection = New SqlConnection()
    Private cnnBDCnt As SqlConnection = New SqlConnection()
    Private cnnBDNomLoc As SqlConnection = New SqlConnection()
    Private cnnBDCntFolio As SqlConnection = New SqlConnection()
    Private cmdSum As SqlCommand = New SqlCommand()
    Private dapCnt As SqlDataAdapter = New SqlDataAdapter()
    Private cmdCnt As SqlCommand = New SqlCommand()
    Private dapEmp As SqlDataAdapter = New SqlDataAdapter()
    Private dasEmp As DataSet = New DataSet()
    Private cmdEmp As SqlCommand = New SqlCommand()
    Private davEmp As DataView = New DataView()
    Private datEmp As DataTable = New DataTable()
    Private dapLoc As SqlDataAdapter = New SqlDataAdapter()
    Private dasLoc As DataSet = New DataSet()
    Private cmdLoc As SqlCommand = New SqlCommand()
    Private davLoc As DataView = New DataView()
    Private datLoc As DataTable = New DataTable()
    Private dapTipPol As SqlDataAdapter = New SqlDataAdapter()
    Private cmdTipPol As SqlCommand = New SqlCommand()
    Private dasTipPol As DataSet = New DataSet()
    Private dapVersion As SqlDataAdapter = New SqlDataAdapter()
    Private dasVersion As DataSet = New DataSet()
    Private cmdVersion As SqlCommand = New SqlCommand()
    Private dapNom As SqlDataAdapter = New SqlDataAdapter()
    Private dasNom As DataSet = New DataSet()
    Private cmdNom As SqlCommand = New SqlCommand()
    Private davNom As DataView = New DataView()
    Private dapCon As SqlDataAdapter = New SqlDataAdapter()
    Private dasCon As DataSet = New DataSet()
    Private cmdCon As SqlCommand = New SqlCommand()
    Private davCon As DataView = New DataView()
    Private dapBan As SqlDataAdapter = New SqlDataAdapter()
    Private cmdBan As SqlCommand = New SqlCommand()
    Private dasBan As DataSet = New DataSet()
    Private cmdDatos As SqlCommand = New SqlCommand()
    Private dapDatos As SqlDataAdapter = New SqlDataAdapter()
    ''' <summary>
    ''' The arrays below are declared with (8), which in Visual Basic gives nine elements, indices 0
    ''' through 8, so intMax equals the highest valid index rather than the count.
    ''' </summary>
    Private intMax As Integer = 8
    Private ctrlBtnS(8) As System.Windows.Forms.Control
    Private ctrlLblS(8) As System.Windows.Forms.Control
    ''' <summary>
    ''' Both keys start with the same four-character value but are separate fields, so changing one
    ''' leaves the other unchanged.
    ''' </summary>
    Private strClave As String = "0001"
    Private strClaveCnt As String = "0001"
    ''' <summary>
    ''' These fragments begin with a backslash, so "C:" &amp; strDirSie yields "C:\Sistemas SIERRA";
    ''' a root already ending in a backslash would produce a doubled separator.
    ''' </summary>
    Private strUtiSie As String = "\Utilerias SIERRA"
    ''' <summary>
    ''' The process is created unstarted; StartInfo must be filled before Start.
    ''' </summary>
    Private proProc As System.Diagnostics.Process = New System.Diagnostics.Process()
    Private strDirSie As String = "\Sistemas SIERRA"
    Private strDirRep As String = "\Nomina\Reps"
    Private opfExplorador As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, and only when the designer
        ' container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
