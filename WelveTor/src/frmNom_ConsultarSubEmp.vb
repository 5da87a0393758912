' Holds the state of a Windows Forms form: a toolbar with several buttons, a tooltip, a group box
' with a label and a name text box, and a large set of per-table ADO.NET objects and scalar
' working fields. The data fields are organised in groups by suffix, and each group pairs a
' connection, adapter, dataset, command, SQL string, view, reader and table. The constructor
' builds the controls through InitializeComponent. Dispose releases the component container before
' handing off to the base form.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmNom_ConsultarSubEmp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing unless something assigns it, which is why Dispose checks it before calling
    ''' Dispose on it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events with Handles clauses, and Friend
    ''' exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
#Region "======================================================================= INSTANCIAS PUBLICAS Y PRIVADAS"
    ''' <summary>
    ''' Field initializers run while this form is being constructed, after the base Form constructor
    ''' and before InitializeComponent. So the frmNom_ImpReportes form below exists as soon as this
    ''' form does, even if it is never shown.
    ''' </summary>
    Private claExhibeLogo As New WelveTor.claseExhibeLogo
    Private frmImp As New WelveTor.frmNom_ImpReportes()
    ''' <summary>
    ''' Each connection is a separate object, so one can be open while another is in use. None gets
    ''' a connection string here, so one must be assigned before Open succeeds.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    ''' <summary>
    ''' Dim at class level is Private in Visual Basic, so this connection has the same access as its
    ''' neighbours despite the different keyword.
    ''' </summary>
    Dim cnnBDNomEmp As New SqlClient.SqlConnection
    Private cnnBDNomFolio As New SqlConnection
    Private cnnBDNomCon As New SqlConnection
    Private cnnBDNomIngr As New SqlConnection
    Private cnnBDNomEgre As New SqlConnection
    Private cnnBDNomDep As New SqlConnection
    Private cnnBDNomPue As New SqlConnection
    Private cnnBDNomGpo As New SqlConnection
    Private cnnBDNomCla As New SqlConnection
    Private cnnBDNomCiu As New SqlConnection
    ''' <summary>
    ''' From here each suffix gets the same set of objects: adapter, dataset, command, SQL string,
    ''' view, reader and table. Matching suffixes should be kept together when one of them is
    ''' changed.
    ''' </summary>
    Private dapNom As New SqlDataAdapter
    Private dasNom As New DataSet
    Private cmdNom As New SqlCommand
    Private strNom As String
    Private davNom As New DataView
    ''' <summary>
    ''' Readers are declared but not created; they remain Nothing until an ExecuteReader call
    ''' assigns them.
    ''' </summary>
    Private darNom As SqlDataReader
    Private datNom As New DataTable
    Private dapEmp As New SqlDataAdapter
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private darEmp As SqlDataReader
    Private datEmp As New DataTable
    Private dapIngr As New SqlDataAdapter
    Private dasIngr As New DataSet
    Private cmdIngr As New SqlCommand
    Private strIngr As String
    Private davIngr As New DataView
    Private darIngr As SqlDataReader
    Private datIngr As New DataTable
    Private dapEgre As New SqlDataAdapter
    Private dasEgre As New DataSet
    Private cmdEgre As New SqlCommand
    Private strEgre As String
    Private davEgre As New DataView
    Private darEgre As SqlDataReader
    Private datEgre As New DataTable
    ''' <summary>
    ''' The Cla group has no DataView or DataTable, unlike most other groups.
    ''' </summary>
    Private dapCla As New SqlDataAdapter
    Private cmdCla As New SqlCommand
    Private darCla As SqlDataReader
    Private dasCla As New DataSet
    Private strCla As String
    Private dapPue As New SqlDataAdapter
    Private dasPue As New DataSet
    Private cmdPue As New SqlCommand
    Private strPue As String
    Private davPue As New DataView
    Private darPue As SqlDataReader
    Private datPue As New DataTable
    Private dapDep As New SqlDataAdapter
    Private dasDep As New DataSet
    Private cmdDep As New SqlCommand
    Private strDep As String
    Private davDep As New DataView
    Private darDep As SqlDataReader
    Private datDep As New DataTable
    Private dapGpo As New SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private darGpo As SqlDataReader
    Private datGpo As New DataTable
    Private dapCiu As New SqlDataAdapter
    Private darCiu As SqlDataReader
    Private dasCiu As New DataSet
    Private cmdCiu As New SqlCommand
    Private strCiu As String
    Private davCiu As New DataView
    Private datCiu As New DataTable
    Private dapCon As New SqlDataAdapter
    Private darCon As SqlDataReader
    Private dasCon As New DataSet
    Private cmdCon As New SqlCommand
    Private strCon As String
    Private davCon As New DataView
    Private datCon As New DataTable
    ''' <summary>
    ''' The Cdx group has only an adapter and SQL string here; its view is declared further down as
    ''' davCdx.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter
    Private strCdx As String
    Private cmdSum As New SqlCommand
    Private strSum As String
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Private strIncFolio As String
    Private cmdFolio As New SqlCommand
    Private strFolio As String
    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro As String
    Private strFilNombre As String
    Private strClave As String
    Private strNomCom As String
    Private strCveCiu As String
    Private strCvePue As String
    Private strCveDep As String
    Private strCveGpo As String
    Private strTem As String
    Private strTra As String
    Private strPla As String
    Private strTip As String
    Private strTur As String
    Private strSex As String
    Private strEci As String
    Private strUni As String
    Private strBas As String
    Private strNomCiu As String
    Private strNomEdo As String
    Private strCiuEdo As String
    Private strCiuEdoNac As String
    Private strNomImg As String
    Private strMsg As String
    Private strTipSan As String
    ''' <summary>
    ''' Integer fields start at 0 and Boolean flags start at False. String fields start as Nothing
    ''' rather than an empty string.
    ''' </summary>
    Private intI As Integer
    Private intEdad As Integer
    Private intAntig As Integer
    Private intIngr As Integer
    Private intEgre As Integer
    Private intFolio As Integer
    Private intMax As Integer
    Private intSub As Integer
    Private intJ As Integer
    Private bolExisteCiu As Boolean
    Private bolExisteEmp As Boolean
    Private bolExisteDep As Boolean
    Private bolExistePue As Boolean
    Private bolExisteCla As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteFolNom As Boolean
    Private bolExisteCon As Boolean
    Private strRfc As String
    Private strPat As String
    Private strMat As String
    Private strDom As String
    Private strExt As String
    Private strInt As String
    Private strEmp2 As String
    Private strCol As String
    Private strCp As String
    Private strEmpImg As String
    Private strTel As String
    Private strEma As String
    Private strIms As String
    Private strNomCla As String
    Private strCur As String
    Private strNomPue As String
    Private strNomDep As String
    Private strNomGpo As String
    Private strCiuNac As String
    Private strCta As String
    Private strEdad As String
    Private strFecIng As String
    Private strNomc As String
    Private strUnid As String
    Private strConI As String
    Private strConE As String
    Private strNconI As String
    Private strNconE As String
    Private strUnidI As String
    Private strUnidE As String
    Private strFilCla As String
    Private strFilDep As String
    Private strFilPue As String
    Private strFilNom As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strPreAho As String
    Private strFilTipRep As String
    Private strFilEmp As String
    ''' <summary>
    ''' Decimal accumulators start at 0, so a running total built with += begins from zero without
    ''' an explicit reset on first use.
    ''' </summary>
    Private decCanI As Decimal
    Private decUniI As Decimal
    Private decExtI As Decimal
    Private decSueDia As Decimal
    Private decSueInt As Decimal
    Private decSubI As Decimal
    Private decSubE As Decimal
    Private decSub As Decimal
    Private decFij As Decimal
    Private decSubAnt As Decimal
    Private decFijAnt As Decimal
    Private decCanE As Decimal
    Private decUniE As Decimal
    Private decExtE As Decimal
    Private decTotIng As Decimal
    Private decTotDed As Decimal
    Private decSubEmp As Decimal
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so dectotal and DecTotal name this same
    ''' field.
    ''' </summary>
    Private DecTotal As Decimal
    Private decExtIng As Decimal
    Private decExtEgr As Decimal
    Private strFechaG As String
    Private strCveFol As String
    Private strFol As String
    Private strNum As String
    Private strCveEmp As String
    Private strDes As String
    Private strCveCon As String
    Private strDesCon As String
    Private strConX As String
    Private strCveTip As String
    Private strCvePos As String
    Private decImp As Decimal
    ''' <summary>
    ''' This is the only flag given an explicit starting value: it begins True, while every other
    ''' Boolean field begins False.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Declared As Object, so calls made through it are resolved at run time rather than checked at
    ''' compile time.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' Date fields default to Date.MinValue (midnight, 1 January of year 1) until assigned.
    ''' </summary>
    Private datFecNac As Date
    Private datFecIng As Date
    Private dr1 As DataRow
    Private dr2 As DataRow
    ''' <summary>
    ''' The stream and reader are not created here. Any code that opens them is responsible for
    ''' closing them, because Dispose below does not touch them.
    ''' </summary>
    Private fs As FileStream
    Private br As BinaryReader
    Private strFolNom As String
    Private davCdx As New DataView
    Private datTabla As New DataTable
    Private intCRI As Integer
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, since the control fields
    ''' above are Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True when called through Dispose() and False when called from the finalizer.
    ''' Only in the first case are the managed components released. The base call runs in both cases
    ''' so the form's own window resources are always freed.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
