' Holds the controls and form-level state of a Windows Forms window: a toolbar, a DataGrid with a
' long set of text columns, a date picker, two text boxes, labels, a progress bar and an error
' provider. Next to them sit many SqlConnection fields and, for most data sources, a matching
' group of adapter, dataset, command, query string, view, reader and table fields. Dozens of
' strings, decimals, counters and flags keep intermediate values at form level, so a handler that
' reads one sees whatever the last writer left there. The control fields are declared without New
' and stay Nothing until InitializeComponent assigns them, so the constructor must run first.
Imports System.Data.SqlClient
Partial Public Class frmNom_ManCrearArchTransf
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Calls the base Form constructor and then InitializeComponent; any code that touches a
    ''' control field before InitializeComponent returns meets Nothing and throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is False when the call comes from the finalizer, and then only the base class
        ' runs, since other managed objects may already be finalized.
        If disposing Then
            ' The components container can be Nothing when the designer created no component that
            ' needs it, so this check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call comes last, so this form's own components are released before the base
        ' class tears down the window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' WinForms ToolBar buttons do not raise their own Click events; every press arrives through
    ''' this toolbar's ButtonClick event, and e.Button is compared with the button fields to tell
    ''' which one was pressed.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The DataGridTextBoxColumnNoActiveCell fields are the grid's column styles; each shows the
    ''' data column named by its MappingName, and a column style whose MappingName matches no data
    ''' column shows nothing.
    ''' </summary>
    Friend WithEvents Clave As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Rfc As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' The brackets make Int an escaped identifier; code elsewhere refers to the same column field
    ''' through this name.
    ''' </summary>
    Friend WithEvents [Int] As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As Global.WelveTor.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' A ContextMenu only appears for a control whose ContextMenu property points to it; its
    ''' MenuItem raises Click when chosen.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' SetError on a control shows the error icon beside it with the given text, and SetError with
    ''' an empty string clears it again.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnuCla As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCla As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescNom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value carries a time of day as well as the date, so comparing it with a bare date needs its
    ''' Date property.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblArch As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' The TextBox Text property returns an empty string, never Nothing, when the box is blank.
    ''' </summary>
    Friend WithEvents txtArch As System.Windows.Forms.TextBox
    Friend WithEvents lblBan As System.Windows.Forms.Label
    Friend WithEvents lblNomBan As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Like the other buttons, this one is recognised in the toolbar's ButtonClick handler by
    ''' reference comparison with e.Button, not by its caption.
    ''' </summary>
    Friend WithEvents CrearArch As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Toolbar buttons pick their pictures by ImageIndex from the ImageList assigned to the
    ''' toolbar; an index past the list's end leaves the button without an image.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Value must stay between Minimum and Maximum; with Maximum 100, setting Value to 101 throws
    ''' ArgumentOutOfRangeException, so any computed progress has to be clamped.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Consultar As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A legacy DataGrid applies its column styles only through a DataGridTableStyle whose
    ''' MappingName equals the bound table's name; otherwise it shows default columns built from the
    ''' data.
    ''' </summary>
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
#End Region

    ''' <summary>
    ''' Created together with the form; its fields and behaviour come from claseExhibeLogo.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each New SqlConnection starts with an empty ConnectionString and must receive one before
    ''' Open. Without MARS a connection carries only one open SqlDataReader at a time, so keeping
    ''' separate connections lets readers on different sources stay open together.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    Private cnnBDNomBan As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private cnnBDApc As New SqlConnection
    Private cnnBDIngEgr As New SqlConnection
    Private cnnBDCta As New SqlConnection
    Private cnnBDPag As New SqlConnection
    Private cnnBDNomEmp As New SqlConnection
    Private cnnBDNomFolio As New SqlConnection
    Private cnnBDNomCon As New SqlConnection
    Private cnnBDNomIngr As New SqlConnection
    Private cnnBDNomEgre As New SqlConnection
    Private cnnBDNomDep As New SqlConnection
    Private cnnBDNomPue As New SqlConnection
    Private cnnBDNomGpo As New SqlConnection
    Private cnnBDNomCla As New SqlConnection
    Private cnnBDNomCiu As New SqlConnection
    Private cnnBDCntfolio As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection

    ''' <summary>
    ''' Fields in each group share a suffix; a SqlDataAdapter opens and closes its command's
    ''' connection by itself in Fill when that connection is closed, but a reader needs the
    ''' connection already open.
    ''' </summary>
    Private dapNom As New SqlDataAdapter
    Private dasNom As New DataSet
    Private cmdNom As New SqlCommand
    Private strNom As String
    ''' <summary>
    ''' A DataView built with New has no Table until one is assigned; filtering or sorting it before
    ''' then shows no rows.
    ''' </summary>
    Private davNom As New DataView
    ''' <summary>
    ''' Reader fields stay Nothing until ExecuteReader assigns them, and a reader left open keeps
    ''' its connection busy, so a second ExecuteReader on the same connection throws
    ''' InvalidOperationException.
    ''' </summary>
    Private darNom As SqlDataReader
    Private datNom As New DataTable

    Private dapPag As New SqlDataAdapter
    Private dasPag As New DataSet
    Private cmdPag As New SqlCommand
    Private strPag As String
    Private davPag As New DataView
    Private darPag As SqlDataReader
    Private datPag As New DataTable

    Private dapBan As New SqlDataAdapter
    Private dasBan As New DataSet
    Private cmdBan As New SqlCommand
    Private strBan As String
    Private davBan As New DataView
    Private darBan As SqlDataReader
    Private datBan As New DataTable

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
    ''' A second set for the same suffix, so two result sets of that kind can be held at once
    ''' without overwriting each other.
    ''' </summary>
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private strCdx2 As String
    Private cmdCdx2 As New SqlCommand
    Private darCdx2 As SqlDataReader

    Private dapCnt As New SqlDataAdapter
    Private dasCnt As New DataSet
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand
    Private davCnt As New DataView
    Private strCnt As String

    Private dapApc As New SqlDataAdapter
    Private dasApc As New DataSet
    Private darApc As SqlDataReader
    Private cmdApc As New SqlCommand
    Private davApc As New DataView
    Private datApc As New DataTable
    Private strApc As String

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

    Private dapCta As New SqlDataAdapter
    Private dasCta As New DataSet
    Private cmdCta As New SqlCommand
    Private strCta As String
    Private davCta As New DataView
    Private darCta As SqlDataReader
    Private datCta As New DataTable

    Private dapCuenta As New SqlDataAdapter
    Private dasCuenta As New DataSet
    Private cmdCuenta As New SqlCommand
    Private strCuenta As String
    Private davCuenta As New DataView
    Private darCuenta As SqlDataReader
    Private datCuenta As New DataTable

    Private dapDep As New SqlDataAdapter
    Private dasDep As New DataSet
    Private cmdDep As New SqlCommand
    Private strDep As String
    Private davDep As New DataView
    Private darDep As SqlDataReader
    Private datDep As New DataTable

    Private dapIngEgr As New SqlDataAdapter
    Private dasIngEgr As New DataSet
    Private cmdIngEgr As New SqlCommand
    Private strIngEgr As String
    Private davIngEgr As New DataView
    Private darIngEgr As SqlDataReader
    Private datIngEgr As New DataTable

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
    ''' Query strings and commands beyond the grouped sets; a string field holds its text only until
    ''' the next assignment replaces it, so a command must be built before another step reuses the
    ''' string.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter
    Private strCdx As String
    Private dapPol As New SqlDataAdapter
    Private strPol As String
    Private cmdSum As New SqlCommand
    Private strSum As String
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Private strIncFolio As String
    Private cmdFolio As New SqlCommand
    Private strFolio As String

    ''' <summary>
    ''' Created together with the form; its behaviour comes from claseRegistraSeguridad.
    ''' </summary>
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' String fields without an initialiser start as Nothing; VB's &amp; operator treats Nothing as
    ''' an empty string, but calling a method such as Trim on one throws NullReferenceException.
    ''' </summary>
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
    Private staCnx As String
    Private strPrm As String
    Private strClavePol As String
    ''' <summary>
    ''' Integer is 32-bit and VB checks overflow by default, so a value passing 2,147,483,647 throws
    ''' OverflowException rather than wrapping.
    ''' </summary>
    Private intI As Integer
    Private intEdad As Integer
    Private intAntig As Integer
    Private intIngr As Integer
    Private intEgre As Integer
    Private intFolio As Integer
    Private intReg As Integer
    Private intMax As Integer
    ''' <summary>
    ''' A string, so comparisons are textual: "0001" does not equal "1", and any key compared with
    ''' it needs the same four-digit zero-padded form.
    ''' </summary>
    Private strClaveCnt As String = "0001"
    ''' <summary>
    ''' Boolean fields start as False, so a flag that is never set reads as False.
    ''' </summary>
    Private bolExisteCiu As Boolean
    Private bolExisteEmp As Boolean
    Private bolExisteDep As Boolean
    Private bolExistePue As Boolean
    Private bolExisteCla As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteFolNom As Boolean
    Private bolExisteCon As Boolean
    Private bolExisteRegistro As Boolean
    Private bolNuevoCdx As Boolean
    Private bolExisteCta As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteBan As Boolean
    Private bolErrorPol As Boolean
    Private strRfc As String
    Private strPat As String
    Private strMat As String
    Private strDom As String
    Private strExt As String
    Private strInt As String
    Private strEmp2 As String
    Private strPos As String
    Private strCol As String
    Private strCp As String
    Private strEmpImg As String
    Private strTel As String
    Private strEma As String
    Private strIms As String
    Private strNomCla As String
    Private strCtaBan As String
    Private strDesCtaBan As String
    Private strCur As String
    Private strNomPue As String
    Private strNomDep As String
    Private strNomGpo As String
    Private strCiuNac As String
    Private strEdad As String
    Private strFecIng As String
    Private strNumCli As String
    Private strNomc As String
    Private strUnid As String
    Private strConI As String
    Private strConE As String
    Private strNconI As String
    Private strNconE As String
    Private strUnidI As String
    Private strUnidE As String
    Private strFec As String
    Private strFilCla As String
    Private strFilDep As String
    Private strFilPue As String
    Private strFilNom As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strPreAho As String
    Private strFecG As String
    ''' <summary>
    ''' Decimal keeps base-10 fractions exact: 0.1 plus 0.2 gives exactly 0.3 here, where Double
    ''' gives 0.30000000000000004, so sums over many amounts do not drift.
    ''' </summary>
    Private decCanI As Decimal
    Private decUniI As Decimal
    Private decExtI As Decimal
    Private decSueDia As Decimal
    Private decSueInt As Decimal
    Private decTot As Decimal
    Private decDif As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decCanE As Decimal
    Private decUniE As Decimal
    Private decExtE As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decSub As Decimal
    Private decTotal As Decimal
    Private decTotCar As Decimal
    Private decTotAbo As Decimal
    Private strFechaG As String
    Private strCveFol As String
    Private strFol As String
    Private strNum As String
    Private strCveEmp As String
    Private strCtaContab As String
    Private strDCtaContab As String
    Private strRef As String
    Private strCveTip As String
    Private strDia As String
    Private strMes As String
    Private strAno As String
    Private strNumSuc As String
    Private strTotCar As String
    Private strTotAbo As String
    Private strImp As String
    Private strCtaBanco As String
    Private strCtaEmp As String
    Private strNumEmp As String
    Private intTotEmp As Integer
    Private intConsec As Integer
    Private strPagMas As String
    Private strTipBan As String
    Private strTotEmp As String
    Private strEmiNom As String
    Private strConsec As String
    Private bolGrabar As Boolean
    Private decImp As Decimal
    ''' <summary>
    ''' Starts True, unlike the other flags, so it reads True until some code sets it False.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Typed Object, so calls made through it are late-bound and checked only at run time.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' Date fields start at Date.MinValue until assigned, so an unassigned date still looks like a
    ''' valid date value.
    ''' </summary>
    Private datFecNac As Date
    Private datFecIng As Date
    ''' <summary>
    ''' DataRow fields are Nothing until a row is assigned.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    ''' <summary>
    ''' Form-level file objects outlive any single handler; closing the BinaryReader also closes its
    ''' underlying FileStream by default, and a stream left open keeps the file locked.
    ''' </summary>
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
    ''' <summary>
    ''' Begins with a backslash, so appending it to a directory string that already ends in one
    ''' yields a doubled separator.
    ''' </summary>
    Private strPathBan As String = "\TrfBan"
    ''' <summary>
    ''' Contains spaces, so a command line built from this path needs quotes around it to stay one
    ''' argument.
    ''' </summary>
    Private strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Private strFue As String
    Private strDes As String
    Private strPf As String
    Private strPath As String
    Private strLinea As String
    Private strRep As String
    Private strArch As String
    Private strTot As String
    ''' <summary>
    ''' Creating a Process object starts nothing; a program only runs after its StartInfo is filled
    ''' and Start is called.
    ''' </summary>
    Private proLoc As New System.Diagnostics.Process
    Private decDebX As Decimal
    Private strNomE As String
    Private strApeP As String
    Private strApeM As String

End Class
