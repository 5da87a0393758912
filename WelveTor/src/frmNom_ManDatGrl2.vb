' Partial Windows Forms class that lays out the controls of a data-entry form and holds the
' database objects and working fields that the form's logic shares. The constructor builds the
' controls through InitializeComponent, and Dispose releases the component container before the
' base form. The SQL connections, commands, adapters, readers and datasets are only created or
' declared here, so another part of the class must configure and open them. The string, date and
' number fields keep values between event handlers for as long as the form instance lives.
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Net.Mime
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNom_ManDatGrl2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the non-visual components registered with the form; it can be Nothing, which is why
    ''' Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods in any part of this partial class attach to these controls
    ''' through Handles clauses, and Friend makes them reachable from the whole assembly.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRfc As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCol As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSer As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPsw As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblSel As System.Windows.Forms.Label
    Friend WithEvents lblCer As System.Windows.Forms.Label
    Friend WithEvents lblCad As System.Windows.Forms.Label
    Friend WithEvents txtNumCer As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents btnCer As System.Windows.Forms.Button
    Friend WithEvents btnSel As System.Windows.Forms.Button

    ''' <summary>
    ''' Field initializers like this run before the constructor body, so the object already exists
    ''' when InitializeComponent runs.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

    'Declaras las diferentes variables 
    Private cnnBDNom As New SqlClient.SqlConnection
    ''' <summary>
    ''' Each connection is created with no connection string and closed, so it needs a connection
    ''' string and an Open call before any command or adapter here can use it.
    ''' </summary>
    Private cnnBDNomCiu As New SqlClient.SqlConnection
    Private cnnBDNomCatSat As New SqlClient.SqlConnection
    Private dapPrm As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Readers are declared without New because a SqlDataReader only comes from ExecuteReader; with
    ''' default settings a connection allows one open reader at a time, so each must be closed
    ''' before its connection runs another command.
    ''' </summary>
    Private darPrm As SqlClient.SqlDataReader
    Private cmdPrm As New SqlClient.SqlCommand
    Private strPrm As String
    Private dapCatSat As New SqlClient.SqlDataAdapter
    Private cmdCatSat As New SqlClient.SqlCommand
    Private darCatSat As SqlClient.SqlDataReader
    Private dasCatSat As New DataSet
    Private strCatSat As String
    Private dapCiudades As New SqlClient.SqlDataAdapter
    Private dasCiudades As New DataSet
    Private cmdCiudades As New SqlClient.SqlCommand
    Private darCiudades As SQLClient.SqlDataReader
    Private strCiudades As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private darDatos As SQLClient.SqlDataReader
    Private strDatos As String

    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim bolExisteCatSat As Boolean

    Private strEmp As String
    Private strDom As String
    Private strCol As String

    Private strCiu As String
    Private strRfc As String
    Private strImp As String
    Private staCnx As String
    Private strMsg As String
    Private strVecSeg As String
    Private strCveCiu As String
    Private strNum As String
    Private strCp As String
    Private strEdo As String
    Private strPai As String

    Private strMun As String

    Private strCadOri As String
    ''' <summary>
    ''' In Visual Basic the 10 is the upper bound, so the array has 11 slots, indexed 0 to 10.
    ''' </summary>
    Private MsgErr(10) As String
    Private bolError As Boolean
    Private strTemporal As String
    Private intI As Integer
    Private stmRuta As Stream
    Private opfExplorador As New OpenFileDialog
    Private strCad As String

    Private datFec As Date
    ''' <summary>
    ''' A single As clause gives all three variables the Integer type.
    ''' </summary>
    Private intAno, intMes, intDia As Integer
    Private intSel As Integer
    Private bLoad As Boolean = True
    Private datFecCad As Date
    Private strFecCad As String
    Private strPath As String
    Private strCveSat As String
    Private strDesSat As String
    Private decTca As Decimal

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every control field above is still
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose call passes disposing as True, so components are released only
        ' then and not during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed last, after the components it may still reference have been
        ' released.
        MyBase.Dispose(disposing)
    End Sub
End Class
