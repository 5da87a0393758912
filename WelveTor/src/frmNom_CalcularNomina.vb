' Declares the controls and the form-level state of a Windows Forms form that reads and writes SQL
' Server data through many separate SqlConnection objects. The designer region holds the toolbar,
' buttons, grids with their table styles and columns, labels, text boxes, context menus, date
' pickers and a progress bar. The rest are private fields grouped by data area: adapter, command,
' reader, dataset and query string, and for some areas a DataView over a DataTable. They are
' followed by flags, counters, strings and Decimal values. Because all of these are fields rather
' than locals, a value set in one event handler stays visible to the next, so any routine that
' reuses a shared counter, flag or amount must set it before use. Option Strict Off lets
' assignments narrow or late-bind without a cast, while Option Explicit On still requires every
' name to be declared.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmNom_CalcularNomina
#Region " Windows Form Designer generated code "

    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handlers can bind with Handles clauses. A ToolBarButton raises no
    ''' click of its own, so clicks on the buttons declared below arrive through this toolbar's
    ''' ButtonClick event, where the handler tells them apart by the Button carried in the event
    ''' arguments. Assigning a new ToolBar to this field moves the Handles bindings to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' SetError with message text shows an icon beside the given control. The icon stays until
    ''' SetError is called again for that same control with no text, so an error raised during one
    ''' check remains visible until code clears it.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' One ToolTip component serves many controls. The text for each control is registered through
    ''' SetToolTip, and a later call for the same control replaces it.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The legacy DataGrid builds default columns for every field of the bound list unless a
    ''' DataGridTableStyle in its TableStyles collection has a MappingName equal to that list's
    ''' name.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoY As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionY As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantidadY As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadY As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmbTab As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSub As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents picEmp As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents lblCla As System.Windows.Forms.Label
    Friend WithEvents lblDep As System.Windows.Forms.Label
    Friend WithEvents lblSue As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown keeps its Value as a Decimal between Minimum and Maximum. Setting Value
    ''' outside that range in code throws ArgumentOutOfRangeException rather than clamping, so a
    ''' value loaded from data must be checked against the range first.
    ''' </summary>
    Friend WithEvents nupPag As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' As with the other ContextMenu fields below, two MenuItem fields follow this one. A
    ''' ContextMenu appears on right-click only after it is assigned to a control's ContextMenu
    ''' property, and each item's Click event needs its own handler.
    ''' </summary>
    Friend WithEvents cmnuEmp As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConEmp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltEmp As System.Windows.Forms.MenuItem
    Friend WithEvents txtCla As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblDes As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblPue As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents txtCon As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCla As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCla As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCla As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltDep As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPue As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCon As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCon As System.Windows.Forms.MenuItem
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblFac As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDesCla As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblDesDep As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lblDesPue As System.Windows.Forms.Label
    Friend WithEvents lblIng As System.Windows.Forms.Label
    Friend WithEvents lblTotIng As System.Windows.Forms.Label
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lblTotDed As System.Windows.Forms.Label
    Friend WithEvents lblTotNom As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two DateTimePicker controls are independent, so nothing in them keeps the first date at
    ''' or before the second. Code that builds a range from both must check their order itself.
    ''' </summary>
    Friend WithEvents dtpFec1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFec2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblBas As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A table style's columns show data only when each column's MappingName matches a field of the
    ''' bound list. A column whose MappingName has no matching field stays empty.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cla As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tip As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pos As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cant As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Uni As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitar As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extens As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblInt As System.Windows.Forms.Label
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents btnCalcDed As System.Windows.Forms.Button
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltNom As System.Windows.Forms.MenuItem
    Friend WithEvents btnEmp As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents fraSub As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ProgressBar.Value must stay within Minimum and Maximum. Assigning a value past either end
    ''' throws ArgumentException, so a step count that may exceed the planned total has to be capped
    ''' before it is written.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConNomPro As System.Windows.Forms.MenuItem
    Friend WithEvents grdNomPro As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents lblNumEmp As System.Windows.Forms.Label
    Friend WithEvents Prenomina As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtTotSub As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuNomPtu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents grdSueNet As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSn As System.Windows.Forms.CheckBox
    Friend WithEvents mnuRelojCheck As System.Windows.Forms.MenuItem
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdNomPro2 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents chkBorTod As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents SubEmp As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkNoIngMes As System.Windows.Forms.CheckBox
    Friend WithEvents fraNoIngMes As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPre As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAho As System.Windows.Forms.MenuItem
    Friend WithEvents mnNomVal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCalcFiniquito As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents chkAgu As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As Label
#End Region

    ''' <summary>
    ''' At class level, Dim declares a Private field. A field of a class type, like this one, holds
    ''' Nothing until assigned, and calling a member on it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Dim claExhibeLogo As claseExhibeLogo
    ''' <summary>
    ''' Each SqlConnection field below is a separate object with its own connection. A SqlConnection
    ''' can have only one open SqlDataReader at a time unless multiple active result sets are
    ''' enabled in its connection string, so keeping readers on different connections lets several
    ''' stay open at once. An opened connection goes back to the pool only when closed or disposed,
    ''' so code that opens one must close it on every path, including after an exception.
    ''' </summary>
    Dim cnnBDNom As SqlConnection
    Dim cnnBDNomPtu As SqlConnection
    Dim cnnBDSum As SqlConnection
    Dim cnnBDNomSum As SqlConnection
    Dim cnnBDNomCon3 As SqlConnection
    Dim cnnBDNomCon4 As SqlConnection
    Dim cnnBDNomMes As SqlConnection
    Dim cnnBDNomEsp As SqlConnection
    Dim cnnBDNomAno As SqlConnection
    Dim cnnBDNomPre2 As SqlConnection
    Dim cnnBDTabVac As SqlConnection
    Dim cnnBDNomEmp As SqlConnection
    Dim cnnBDNomEmp2 As SqlConnection
    Dim cnnBDNomSueNet As SqlConnection
    Dim cnnBDConIng As SqlConnection
    Dim cnnBDNomGpo As SqlConnection
    Dim cnnBDNomPro As SqlConnection
    Dim cnnBDNomPro2 As SqlConnection
    Dim cnnBDNomNom As SqlConnection
    Dim cnnBDNomFol As SqlConnection
    Dim cnnBDNomPre As SqlConnection
    Dim cnnBDNomAho As SqlConnection
    Dim cnnBDNomCxc As SqlConnection
    Dim cnnBDNomCxc2 As SqlConnection
    Dim cnnBDNomCxp As SqlConnection
    Dim cnnBDNomCxp2 As SqlConnection
    Dim cnnBDNomIms As SqlConnection
    Dim cnnBDNomTab As SqlConnection
    Dim cnnBDNomSub As SqlConnection
    Dim cnnBDNomCla As SqlConnection
    Dim cnnBDNomCon As SqlConnection
    Dim cnnBDNomCon2 As SqlConnection
    Dim cnnBDNomDep As SqlConnection
    Dim cnnBDNomPue As SqlConnection
    Dim cnnBDNomCdx As SqlConnection
    Dim cnnBDNomPag As SqlConnection
    Private claImpTxt As claseImporteAtexto
    ''' <summary>
    ''' Holds a form instance. A form shown with Show is disposed when the user closes it, so using
    ''' this field after that needs a new instance. A form shown with ShowDialog stays usable until
    ''' it is disposed explicitly.
    ''' </summary>
    Private frmImp As frmNom_ImpReportes

    'Nómina archivo y subsidio
    Dim dapFol As SqlDataAdapter
    ''' <summary>
    ''' The data areas below share one shape: a SqlDataAdapter fills a DataSet, a SqlCommand runs
    ''' the SQL text kept in the matching str field, and a SqlDataReader reads the result forward
    ''' only. Some areas add a DataView over a DataTable. Fields sharing a suffix make up one area,
    ''' and because an area has one field of each kind, starting a second query in that area
    ''' replaces the command or reader still held from the first.
    ''' </summary>
    Dim cmdFol As SqlCommand
    ''' <summary>
    ''' A SqlDataReader has no current row until Read returns True, and Read returns False once the
    ''' rows run out. While the reader is open, its connection cannot run another command unless
    ''' multiple active result sets are enabled, so it must be closed before that connection is
    ''' reused.
    ''' </summary>
    Dim darFol As SqlDataReader
    ''' <summary>
    ''' SqlDataAdapter.Fill adds rows to a table that already exists in the DataSet. Rows are merged
    ''' by key only when that table has a primary key; otherwise they are appended, so filling the
    ''' same DataSet twice without clearing it doubles the rows.
    ''' </summary>
    Dim dasFol As DataSet
    Dim strFol As String

    'Beneficios adicionales empleados
    Dim dapEsp As SqlDataAdapter
    Dim cmdEsp As SqlCommand
    Dim darEsp As SqlDataReader
    Dim dasEsp As DataSet
    Dim strEsp As String

    'Tabla de vacaciones
    Dim dapTabVac As SqlDataAdapter
    Dim dasTabVac As DataSet
    Dim cmdTabVac As SqlCommand
    Dim strTabVac As String
    ''' <summary>
    ''' A DataView filters and sorts its DataTable without querying again. RowFilter uses DataColumn
    ''' expression syntax, and an unset filter shows every row. Find and FindRows need Sort set on
    ''' the searched column first and return -1 or an empty array when nothing matches.
    ''' </summary>
    Dim davTabVac As DataView
    Dim datTabVac As DataTable

    'Empleados Datagrid
    Dim dapEmp As SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As DataSet
    Dim cmdEmp As SqlCommand
    Dim strEmp As String
    ''' <summary>
    ''' Row positions in a sorted or filtered DataView differ from positions in its DataTable. A row
    ''' number taken from a grid bound to the view must be read through the view, not used as an
    ''' index into the table.
    ''' </summary>
    Dim davEmp As DataView
    Dim datEmp As DataTable

    'NomPro con grupos PTU
    Dim dapPtu As SqlDataAdapter
    Dim darPtu As SqlDataReader
    Dim dasPtu As DataSet
    Dim cmdPtu As SqlCommand
    Dim strPtu As String
    Dim davPtu As DataView
    Dim datPtu As DataTable

    'Con Ingresos en Tabla
    Dim dapConIng As SqlDataAdapter
    Dim darConIng As SqlDataReader
    Dim dasConIng As DataSet
    Dim cmdConIng As SqlCommand
    Dim strConIng As String
    Dim davConIng As DataView
    Dim datConIng As DataTable

    'Conceptos Nómina Proyectada
    Dim dapNomPro As SqlDataAdapter
    Dim darNomPro As SqlDataReader
    Dim dasNomPro As DataSet
    Dim cmdNomPro As SqlCommand
    Dim strNomPro As String
    Dim davNomPro As DataView
    Dim datNomPro As DataTable
    ''' <summary>
    ''' A second full set of fields, differing only by the 2 suffix, lets a second result be held
    ''' beside the first. Filling or reading one set does not replace what the other holds.
    ''' </summary>
    Dim dapNomPro2 As SqlDataAdapter
    Dim darNomPro2 As SqlDataReader
    Dim dasNomPro2 As DataSet
    Dim cmdNomPro2 As SqlCommand
    Dim strNomPro2 As String
    Dim davNomPro2 As DataView
    Dim datNomPro2 As DataTable

    'Conceptos Nómina
    Dim dapNomNom As SqlDataAdapter
    Dim darNomNom As SqlDataReader
    Dim dasNomNom As DataSet
    Dim cmdNomNom As SqlCommand
    Dim strNomNom As String
    Dim davNomNom As DataView
    Dim datNomNom As DataTable

    ''' <summary>
    ''' Unlike some areas above, this area and the next few have no DataView or DataTable field, so
    ''' their rows reach code through the DataSet's tables or through the reader.
    ''' </summary>
    Dim dapCla As SqlDataAdapter
    Dim cmdCla As SqlCommand
    Dim darCla As SqlDataReader
    Dim dasCla As DataSet
    Dim strCla As String

    Dim dapDep As SqlDataAdapter
    Dim cmdDep As SqlCommand
    Dim darDep As SqlDataReader
    Dim dasDep As DataSet
    Dim strDep As String

    Dim dapCon As SqlDataAdapter
    Dim cmdCon As SqlCommand
    Dim darCon As SqlDataReader
    Dim dasCon As DataSet
    Dim strCon As String

    Dim dapCon3 As SqlDataAdapter
    Dim cmdCon3 As SqlCommand
    Dim darCon3 As SqlDataReader
    Dim dasCon3 As DataSet
    Dim strCon3 As String

    Dim dapPue As SqlDataAdapter
    Dim cmdPue As SqlCommand
    Dim darPue As SqlDataReader
    Dim dasPue As DataSet
    Dim strPue As String

    Dim dapTab As SqlDataAdapter
    Dim cmdTab As SqlCommand
    Dim darTab As SqlDataReader
    Dim dasTab As DataSet
    Dim strTab As String
    Dim davTab As DataView
    Dim datTab As DataTable

    Dim dapPre As SqlDataAdapter
    Dim cmdPre As SqlCommand
    Dim darPre As SqlDataReader
    Dim dasPre As DataSet
    Dim strPre As String
    Dim davPre As DataView
    Dim datPre As DataTable

    'Prefondavi
    Dim dapAho As SqlDataAdapter
    Dim cmdAho As SqlCommand
    Dim darAho As SqlDataReader
    Dim dasAho As DataSet
    Dim strAho As String
    Dim davAho As DataView
    Dim datAho As DataTable

    Dim dapCxc As SqlDataAdapter
    Dim cmdCxc As SqlCommand
    Dim darCxc As SqlDataReader
    Dim dasCxc As DataSet
    Dim strCxc As String
    Dim davCxc As DataView
    Dim datCxc As DataTable

    Dim dapCxp As SqlDataAdapter
    Dim cmdCxp As SqlCommand
    Dim darCxp As SqlDataReader
    Dim dasCxp As DataSet
    Dim strCxp As String
    Dim davCxp As DataView
    Dim datCxp As DataTable

    Dim strNom As String
    Dim cmdNom As SqlCommand

    Dim dapSub As SqlDataAdapter
    Dim cmdSub As SqlCommand
    Dim darSub As SqlDataReader
    Dim dasSub As DataSet
    Dim strSub As String
    Dim davSub As DataView
    Dim datSub As DataTable

    Dim dapPag As SqlDataAdapter
    Dim cmdPag As SqlCommand
    Dim darPag As SqlDataReader
    Dim dasPag As DataSet
    Dim strPag As String

    Dim davCdx As DataView
    Dim dapCdx As SqlDataAdapter
    Dim dasCdx As DataSet
    Dim datCdx As DataTable
    Dim strCdx As String
    Dim cmdCdx As SqlCommand
    Dim darCdx As SqlDataReader

    Dim davSueNet As DataView
    Dim dapSueNet As SqlDataAdapter
    Dim dasSueNet As DataSet
    Dim datSueNet As DataTable
    Dim strSueNet As String
    Dim cmdSueNet As SqlCommand
    Dim darSueNet As SqlDataReader

    Dim davIms As DataView
    Dim dapIms As SqlDataAdapter
    Dim dasIms As DataSet
    Dim datIms As DataTable
    Dim strIms As String
    Dim cmdIms As SqlCommand
    Dim darIms As SqlDataReader

    Dim strDatos As String
    Dim cmdDatos As SqlCommand

    Dim strSum As String
    Dim cmdSum As SqlCommand

    'Banderas
    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' Boolean fields start as False and keep whatever was last written, across events. A flag
    ''' tested by one routine reflects the last routine that set it, so each use needs it set first
    ''' for the current case.
    ''' </summary>
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExistePag As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteFol As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim bolExisteNom As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteTab As Boolean
    Dim bolCalcDed As Boolean
    Dim bolPre As Boolean
    Dim bolExisteCxc As Boolean
    Dim bolExisteCxp As Boolean
    Dim bolGrabar As Boolean
    Dim bolPtu As Boolean
    Dim bolStaPtu As Boolean
    Dim bolSueNet As Boolean
    Dim bolNvo As Boolean
    Dim bolMul As Boolean
    Dim bolIng As Boolean
    Dim bolAut As Boolean
    Dim bolExisteCon3 As Boolean
    Dim bLoad As Boolean

    'Enteros
    Dim intMensaje As Integer
    ''' <summary>
    ''' With Option Strict Off, an Object field accepts any value and is compared or converted late,
    ''' at run time. A value that cannot convert to what it is compared with raises
    ''' InvalidCastException at that moment, not a compile error.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' Because this is a field shared by the whole class, suppose a loop running on it calls
    ''' another routine that loops on the same field. The first loop then resumes with whatever
    ''' value that routine left, not its own.
    ''' </summary>
    Dim intI As Integer 'Contador
    Dim intP As Integer 'Empleado
    Dim intReg As Integer 'Registro
    Dim intDoc As Integer 'Documento
    Dim intNom As Integer
    Dim staPre As Integer
    Dim intEmp As Integer
    Dim intPos As Integer
    Dim intDv As Integer
    Dim intE As Integer

    'Claves, descripciones, montos.
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String 'tipo del documento
    Dim strMon As String 'moneda del documento
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String
    Dim strFiltro As String
    Dim strEmpImg As String
    Dim strCveTab As String
    Dim strCvePre As String
    Dim strDescripcion As String
    Dim strFolNom As String
    Dim strCveAho As String
    Dim strCveGpo As String
    ''' <summary>
    ''' The array stays Nothing until ReDim sizes it. Reading Length or an element before then
    ''' throws NullReferenceException, and ReDim without Preserve drops the entries already stored.
    ''' </summary>
    Dim MsgErr() As String 'Mensajes de error al grabar
    Dim strZfac As String
    ''' <summary>
    ''' This array field has no size either, so UBound on it while it is Nothing throws. Once it is
    ''' sized, its elements are still Nothing until a CheckBox is assigned to each.
    ''' </summary>
    Dim ctrlSel() As System.Windows.Forms.CheckBox

    Dim intMax As Integer
    Dim strMax As String

    'Decimales
    Dim decIva As Decimal
    ''' <summary>
    ''' Decimal fields start at 0 and hold 28 to 29 significant digits without binary rounding.
    ''' Arithmetic past the Decimal range throws OverflowException, and division by zero throws
    ''' DivideByZeroException instead of giving infinity.
    ''' </summary>
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim decLimInf As Decimal
    Dim decLimSup As Decimal
    Dim decIspt As Decimal
    Dim decIng As Decimal
    Dim decDed As Decimal
    Dim decTot As Decimal
    Dim decFij As Decimal
    Dim decPorc As Decimal
    ''' <summary>
    ''' In VB.NET, As Decimal at the end applies to every name in the list, so both fields are
    ''' Decimal, as in the longer lists below.
    ''' </summary>
    Dim decSalMinDed, decFondAho As Decimal
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decTotIng As Decimal
    Dim decTotDed As Decimal
    Dim decTotNom As Decimal
    Dim decUnit As Decimal
    Dim decDiasBas As Decimal

    ''' <summary>
    ''' Date is a value type that starts at Date.MinValue. In VB, comparing it with Nothing tests
    ''' for that same minimum, so an unset field and one holding the minimum look the same.
    ''' </summary>
    Dim datFecBaj As Date
    Dim decPes As Decimal

    Dim strCvePrm As String

    ''' <summary>
    ''' A DataRow returns DBNull.Value for a null column. Converting that with CDec, CStr or CType
    ''' throws InvalidCastException, so a column that may be null needs an IsDBNull or DBNull check
    ''' before conversion.
    ''' </summary>
    Dim dr1 As DataRow, dr2 As DataRow, dr3 As DataRow
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strFec1G As String
    Dim strFec2G As String
    Dim strFecG As String
    Dim strTabIspt As String
    Dim strSta As String
    Dim strCta As String
    Dim strRef As String
    Dim strCvePue As String
    Dim strCmbBas As String
    Dim strStaBaj As String
    Dim strUni As String
    Dim strHab As String
    Dim strConcepto As String
    Dim strDesc As String

    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decSaldo As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal
    Dim decSuePer As Decimal
    Dim decSueInt As Decimal
    Dim decSueDia As Decimal
    Dim decFac As Decimal
    Dim decSubFij As Decimal
    Dim decImss As Decimal
    Dim decSubPago As Decimal
    Dim decSubFijo As Decimal
    Dim decPag As Decimal
    Dim decPago As Decimal
    Dim decComEmp As Decimal
    Dim decTotDias As Decimal
    Dim decPtuDias As Decimal
    Dim decSubEmp As Decimal
    Dim decSubPag As Decimal
    Dim decTope As Decimal
    Dim decPtuDia As Decimal
    Dim decPtuIng As Decimal
    Dim decDiasEmp As Decimal
    Dim decPtuDiaEmp As Decimal
    Dim decTotIngr As Decimal
    Dim strNomc As String
    Dim strCmbTip As String
    Dim strVecCon As String
    Dim strTem As String
    Dim strNmes As String
    Dim strNBim As String
    Dim strNtri As String

    Dim decCantSep As Decimal
    Dim decImpOrd As Decimal
    Dim decImpSep As Decimal

    Dim decRieTraEmp, decEnfMatH3Emp, decEnfMatM3Emp, decEnfMatDinEmp, decEnfMatPenEmp, decInvVidEmp, decGuaEmp As Decimal
    Dim decCesVejEmp, decRetEmp, decPtuMesEmp As Decimal
    Dim decPtuTot, decIngTem As Decimal
    Dim decTopEnfMat, decTopInvVej, decTopInf, decTopSar, decSueMesEmp, decPtuIspt1, decPtuIspt2 As Decimal
    Dim decIntInvVej, decIntEnfMat, decExcIntEnfMat As Decimal
    Dim decDiasTrab As Decimal
    Dim decPtuNeto As Decimal
    Dim decPtuIsptEmp, decDias, decDiasTemp, decPtuIngEmp As Decimal
    Dim decIngrEmp, decPtuComEmp, decPtuSubEmp As Decimal
    Dim decCanOrd As Decimal
    Dim decSueHor, decDiaPag, decImpPag As Decimal
    Dim decDiaVac As Decimal
    Dim decImpVac As Decimal
    Dim decDiaAgu As Decimal
    Dim decSue As Decimal
    Dim decNeto As Decimal
    Dim decIng1, decIng2 As Decimal
    Dim decIsp1, decIsp2, decIms1, decIms2 As Decimal
    Dim decNet1, decNet2 As Decimal
    Dim decSueDia1, decSueDia2 As Decimal
    Dim decSueInt1, decSueInt2 As Decimal
    Dim decPor1, decPor2 As Decimal

    'Antigüedad al 31 de dic., salario semilquidado a la fecha acumulado de nom por, unidades al 31 de dic.
    Dim decIngExeAnt, decFijAnt, decUniSf As Decimal
    ''' <summary>
    ''' All four names take the String type from the end of the list and start as Nothing. Calling a
    ''' String member such as Trim or Length on one before it is assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Dim strPosOrd, strAntig, strUniBas, strUniOrd As String
    ''' <summary>
    ''' Integer fields start at 0. VB checks Integer arithmetic for overflow by default, so a result
    ''' past the Integer range throws OverflowException instead of wrapping.
    ''' </summary>
    Dim intAntig, intAntigMes As Integer

    'Dias antigüedad día primera vac. día de agui. cte. fecha ingreso derecho act realizada de vac.
    Dim intSue As Integer
    Dim datFecIng As Date
    Dim decTotRieTra, decTotEnfMatH3, decTotEnfMatM3, decTotEnfMatDin, decTotEnfMatPen As Decimal
    Dim decExe As Decimal
    Dim decSubAnt As Decimal
    Dim decTotInvVid, decTotGua, decTotCesVej, decTotRet, decIngInf, decTotExe, decTotIngAnt, decIngExeTem, decExeHorExt As Decimal
    Dim strConIngDed, strMod As String
    Dim strCveCon, strCveTip, strDesCon, strNomCom, strPat, strMat, strPos As String
    Dim decCanIngDed As Decimal
    Dim decTotIngMes As Decimal
    Dim decTotIsptMes As Decimal
    Dim decTotIngAno As Decimal
    Dim decTotIsptAno As Decimal
    Dim decIngGrav As Decimal
    Dim decIngSujDed As Decimal
    Dim decIngGravAnt As Decimal
    Dim decSepDia As Decimal
    Dim decCantOrd As Decimal
    Dim decDiasOrd, decHrs As Decimal
    Dim decFacFonAho As Decimal
    Dim decDiasTrabInf As Decimal
    Dim decUnitOrd As Decimal
    Dim decTotVac As Decimal
    Dim decUnitAnt As Decimal
    Dim decSubPagX As Decimal
    Dim strEspOpc As String
    Dim strEspSue As String
    Dim decEspPor As Decimal
    Dim decEspFij As Decimal
    Dim strTipC As String
    Dim strPosC As String
    Dim strVecPos As String
    Dim strVecHrs As String
    Dim strVecFac As String
    Dim strCmbSue As String
    Dim decPremio As Decimal

    'Recibos
    Dim imgImagen As System.Drawing.Image

    'Folios
    Dim strIncFolio As String
    Dim cmdFolio As SqlCommand
    Dim strFolio As String
    Dim intFolio As Integer
    Dim intFolioCheque As Integer

    'Otros
    Dim intCRI As Integer
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intIng As Integer
    Dim intDed As Integer
    Dim intKemp As Integer
    Dim intMes As Integer

    Dim intMaxOpc As Integer
    Dim ctrlMenu() As System.Windows.Forms.MenuItem

    Dim decTotHorTra As Decimal
    Dim decPreAsi As Decimal
    Dim decPreDes As Decimal
    Dim decHrsOrd As Decimal
    Dim decHrsFes As Decimal
    Dim decHrsCum As Decimal
    Dim decHrsPer As Decimal
    Dim decPremioX As Decimal
    Dim decDiasInf As Decimal
    Dim decDiasImss As Decimal

    Dim decTem1, decTem2 As Decimal
    Dim decAntig As Decimal

    Dim strArch As String

    Dim strCveConX As String
    Dim strCvePosX As String
    Dim strCveTipX As String
    Dim strCveFolX As String
    Dim strCveNom As String
    Dim strConIngDedAnt As String

    Dim strP() As String
    Dim decH() As Decimal
    Dim decF() As Decimal
    Dim intH As Integer
    Dim intK As Integer
    Dim intF As Integer

    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file. OpenFile on the
    ''' dialog then returns a Stream opened for reading, which stays open until closed or disposed.
    ''' </summary>
    Dim opfExplorador As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A Stream keeps its file open until Close or Dispose is called. Reading after it is closed
    ''' throws ObjectDisposedException.
    ''' </summary>
    Dim stmRuta As Stream
    Dim strTxt As String
    Dim strLinea As String
    Dim intLinea As Integer
    Dim intNumEmp As Integer
    Dim strDelim As String
    Dim strCveEmpReloj As String
    Dim strMsg1 As String
    Dim strMsg2 As String
    Dim strLinea2 As String
    Dim strStaInfFij As String
    Dim strUniBasPue As String
    Dim strVecIspt As String
    Dim intKont As Integer
    ''' <summary>
    ''' A Process object holds an operating system handle. Start returns without waiting,
    ''' WaitForExit blocks until the process ends, and Dispose releases the handle.
    ''' </summary>
    Dim proLoc As Process
    Dim strDirUti As String  'Directorio de las Utilerías
    Dim strPF As String

    Dim strStaNom As String

    Dim bolStaOrd, bolNomVales, bolNomProt As Boolean

    Dim decOrd, decSep, decVac, decSum, decVales As Decimal
    Dim decDiasTrabParaAgui As Decimal
    Dim decPriVac As Decimal
    Dim decVacProp As Decimal
    Dim decDiasVac As Decimal
    Dim decPtu As Decimal
    Dim decHrsExtAcu, decHrsExt As Decimal
    Dim decHrsExe As Decimal
    Dim decHrsExtTem As Decimal
    Dim decCanAnt As Decimal
    Dim decExeTopAcu As Decimal


    'Variables para el cálculo de Prenómina con archivo de Relog Check
    Dim decHrsCumpReloj As Decimal
    Dim decHrsPerGoceSueReloj As Decimal
    Dim decHrsDescLabReloj As Decimal
    Dim decHrsDiaFestReloj As Decimal
    Dim decHrsFestLabReloj As Decimal
    Dim decHrsReloj As Decimal
    Dim decHrsExtReloj As Decimal
    Dim decComp As Decimal

    Dim decTotIngSinSub As Decimal

    Dim strCve03, strCve06, strCve07, strCve46, strCve05, strCve47 As String
    Dim strVecEmp As String
    Dim strPosX As String 'Aguinaldo en variable tipo String
    Dim strTabNom As String
    Dim strDes As String
    Dim strCveSat As String

    Dim decAjuSubCau As Decimal
    Dim decAjuSubEmp As Decimal
    Dim decSubFijoX As Decimal
    Dim decIsptMes As Decimal
    Dim decSubMes As Decimal
    Dim decIsptPer As Decimal
    Dim decTotIngX As Decimal
    Dim decIsptFavor As Decimal
    Dim decIsptSaldo As Decimal
    Dim decParUtiPrm As Decimal
    Dim decParUtiPrmMes As Decimal
    Dim decIngMesOrd As Decimal
    Dim decIngMesPrm As Decimal
    Dim decIsrPrm As Decimal
    Dim decIsrOrd As Decimal
    Dim decDifImp As Decimal

    Dim decFactor As Decimal
    Dim decTotIngGra As Decimal
    Dim decSubX As Decimal
    Dim decIsrX As Decimal
    Dim decSueDiaPrm As Decimal
    Dim decIngParaSub As Decimal
    Dim decPriDom As Decimal
    Dim decAcumExeAgu As Decimal

    Dim decMesAgu As Decimal

    Dim decSueMes As Decimal

    Dim decRes1, decRes2 As Decimal
    Dim decUnit1, decUnit2 As Decimal

    Dim dec05 As Decimal

    Dim bolAceptar As Boolean

    ''' <summary>
    ''' Like the other class-typed fields, this stays Nothing until assigned.
    ''' </summary>
    Dim claRegSeg As claseRegistraSeguridad

End Class
