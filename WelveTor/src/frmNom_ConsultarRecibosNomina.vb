Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine.ReportDocument
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Xml.Serialization
Imports FacturaE
Imports System.Net.Mail

Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Stays Nothing until something assigns it a container, so code that disposes it has to test
    ''' for Nothing before calling Dispose.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these fields through Handles clauses; assigning a new
    ''' object to one of these fields moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Declaration order does not decide where a button sits; the toolbar shows its buttons in the
    ''' order they were added to its Buttons collection.
    ''' </summary>
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Clicking any of these buttons raises this toolbar's ButtonClick event, with the clicked
    ''' button passed in the event arguments; the buttons themselves raise no click event.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' The toolbar raises one ButtonClick event for every button, so a handler tells ExhibeTodo,
    ''' Insertar, Imprimir and the others apart by comparing the event's Button to these fields by
    ''' reference.
    ''' </summary>
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' One ToolTip component serves many controls: the text for each control is registered with
    ''' SetToolTip, and a control never registered shows no tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Setting Enabled to False on a GroupBox disables every control placed inside it, and Enabled
    ''' on each child then reads False even if it was set True.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' Text on a TextBox never returns Nothing; an empty box gives an empty string, so calling Trim
    ''' on it does not throw.
    ''' </summary>
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Assigning a new Image to the PictureBox does not dispose the image it held before, so the
    ''' old image stays in memory until it is disposed.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The style is used by the grid only while its MappingName equals the name of the bound table
    ''' or list; otherwise the grid shows its default columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Clave and the other columns of this type take effect only once they are added to a
    ''' DataGridTableStyle's GridColumnStyles, and each one matches a data column by its
    ''' MappingName.
    ''' </summary>
    Friend WithEvents Clave As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' CurrentRowIndex on a DataGrid is -1 while it has no current row, so indexing the bound rows
    ''' with it needs that case checked first.
    ''' </summary>
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Int As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Checked from code also raises CheckedChanged, so a handler for these boxes runs even
    ''' when the user clicked nothing.
    ''' </summary>
    Friend WithEvents chkRepCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepImg As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ClaveN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImssN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PuestoN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DeptoN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GrupoN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNacN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdadN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiudEdoNacN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SexoN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCivN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIngN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AntiguedadN As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaCon As ControlTextBoxString.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkRepCla As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ContextMenu appears only over controls whose ContextMenu property points at it, and the
    ''' chosen MenuItem, such as mnuConNom, raises its own Click event.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' SetError with non-empty text shows the error icon beside a control; calling it again with an
    ''' empty string for that control is what removes the icon.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCla As System.Windows.Forms.TextBox
    ''' <summary>
    ''' When several controls share one ContextMenu, its SourceControl property tells which of them
    ''' was right-clicked to open it.
    ''' </summary>
    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPue As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCla As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCla As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDep As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 while nothing is chosen, and SelectedValue stays Nothing unless
    ''' DataSource and ValueMember are set, so reading either needs that case handled.
    ''' </summary>
    Friend WithEvents cmbNom As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescNom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Generar As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Value must stay within Minimum and Maximum; setting it outside that range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Toolbar buttons choose their icons by ImageIndex, so inserting or reordering images here
    ''' changes which icon each button shows.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents grdNom As System.Windows.Forms.DataGrid
    Friend WithEvents fraImp As System.Windows.Forms.GroupBox
    Friend WithEvents chkImp As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value must lie between MinDate and MaxDate, or setting it throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpFecImp As System.Windows.Forms.DateTimePicker
    Friend WithEvents fraEti As System.Windows.Forms.GroupBox
    Friend WithEvents chkEti As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents fraFecImp As System.Windows.Forms.GroupBox
    Friend WithEvents chkForLiq As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents fraLiq As System.Windows.Forms.GroupBox
    Friend WithEvents fra2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents EnvCor As System.Windows.Forms.ToolBarButton
    Friend WithEvents CorreoElec As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Pdf As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Visible on a GroupBox reads False while its parent is hidden, even after being set True, so
    ''' it reports what is shown rather than what was asked for.
    ''' </summary>
    Friend WithEvents fraPdf As System.Windows.Forms.GroupBox
    Friend WithEvents chkPdf As System.Windows.Forms.CheckBox
    Friend WithEvents chkEma As System.Windows.Forms.CheckBox
    Friend WithEvents fraEma As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ContextMenuStrip attaches through a control's ContextMenuStrip property, not its
    ''' ContextMenu property, so it and the older ContextMenu menus above are wired to controls
    ''' separately.
    ''' </summary>
    Friend WithEvents cmsEmp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarEmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label

#End Region

    ''' <summary>
    ''' String fields start as Nothing; &amp; joins Nothing as if it had no characters, but calling
    ''' a method such as Trim on it throws NullReferenceException.
    ''' </summary>
    Dim strNom As String
    ''' <summary>
    ''' Keeps its connection busy until it is closed; once the last row has been read, Read returns
    ''' False.
    ''' </summary>
    Dim darNom As SqlDataReader
    ''' <summary>
    ''' Each SqlDataReader reads forward only and cannot return to an earlier row; a connection
    ''' carries one open reader at a time unless multiple active result sets are enabled, so a
    ''' reader held in one of these fields must be closed before another command runs on the same
    ''' connection.
    ''' </summary>
    Dim strBan As String
    Dim darBan As SqlDataReader
    Dim strNomSub As String
    Dim darNomSub As SqlDataReader
    Dim darPat As SqlDataReader
    Dim strPatr As String
    Dim strPreAho As String
    Dim darPreAho As SqlDataReader
    Dim strEmp As String
    Dim darEmp As SqlDataReader
    Dim strIngr As String
    Dim darIngr As SqlDataReader
    Dim strEgre As String
    Dim darEgre As SqlDataReader
    Dim darCla As SqlDataReader
    Dim strCla As String
    Dim strPue As String
    Dim darPue As SqlDataReader
    Dim strDep As String
    Dim darDep As SqlDataReader
    Dim strGpo As String
    Dim darGpo As SqlDataReader
    Dim darCiu As SqlDataReader
    Dim strCiu As String
    Dim darCon As SqlDataReader
    Dim strCon As String
    Dim darTim As SqlDataReader
    Dim strTim As String
    Dim darSub As SqlDataReader
    Dim strSub As String
    Dim strCdx As String
    ''' <summary>
    ''' Joining a number to a string with &amp; converts it by the current culture, so 1.5D &amp; ""
    ''' gives "1,5" where the decimal separator is a comma.
    ''' </summary>
    Dim strDatos As String
    Dim strSum As String
    Dim strIncFolio As String
    Dim strFolio As String
    Dim strFiltro As String
    Dim strFilNombre As String
    ''' <summary>
    ''' Comparing strings with = follows Option Compare, which is Binary and case-sensitive unless
    ''' set to Text, and = treats Nothing as equal to an empty string, while String.Equals does not.
    ''' </summary>
    Dim strClave As String
    Dim strNomCom As String
    Dim strCveCiu As String
    Dim strCvePue As String
    Dim strCveDep As String
    Dim strCveGpo As String
    Dim strTem As String
    Dim strTra As String
    Dim strPla As String
    Dim strTip As String
    Dim strTur As String
    Dim strSex As String
    Dim strEci As String
    Dim strUni As String
    Dim strBas As String
    Dim strNomCiu As String
    Dim strNomEdo As String
    Dim strCiuEdo As String
    Dim strCiuEdoNac As String
    Dim strNomImg As String
    Dim strMsg As String
    Dim strTipSan As String
    ''' <summary>
    ''' Integer is 32-bit; unless the project removes integer overflow checks, going past
    ''' 2,147,483,647 throws OverflowException rather than wrapping around.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' Integer fields start at 0; dividing two Integers with / gives a Double, while \ drops the
    ''' remainder, so 7 / 2 is 3.5 and 7 \ 2 is 3.
    ''' </summary>
    Dim intEdad As Integer
    Dim intAntig As Integer
    Dim intIngr As Integer
    Dim intEgre As Integer
    ''' <summary>
    ''' CInt rounds halves to the nearest even number, so CInt(2.5) is 2 and CInt(3.5) is 4, and a
    ''' value outside the Integer range throws OverflowException.
    ''' </summary>
    Dim intFolio As Integer
    Dim intMax As Integer
    Dim intRep As Integer
    ''' <summary>
    ''' Boolean fields start as False and keep their last value between calls, so a flag that is not
    ''' reset before a new lookup still carries the previous result.
    ''' </summary>
    Dim bolExisteCiu As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteFolNom As Boolean
    Dim bolExisteCon As Boolean
    ''' <summary>
    ''' Len(strRfc) returns 0 when the field is Nothing, while strRfc.Length throws
    ''' NullReferenceException, so the two are not interchangeable on these fields.
    ''' </summary>
    Dim strRfc As String
    Dim strPat As String
    Dim strMat As String
    Dim strDom As String
    Dim strExt As String
    Dim strInt As String
    Dim strEmp2 As String
    Dim strCol As String
    Dim strCp As String
    Dim strEmpImg As String
    Dim strTel As String
    Dim strEma As String
    Dim strIms As String
    Dim strNomCla As String
    Dim strCur As String
    Dim strNomPue As String
    Dim strNomDep As String
    Dim strNomGpo As String
    Dim strCiuNac As String
    Dim strCta As String
    Dim strEdad As String
    Dim strFecIng As String
    Dim strNomc As String
    Dim strUnid As String
    Dim strConI As String
    Dim strConE As String
    Dim strNconI As String
    Dim strNconE As String
    Dim strUnidI As String
    Dim strUnidE As String
    Dim strFilCla As String
    Dim strFilDep As String
    Dim strFilPue As String
    Dim strFilNom As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strPrestAhorr As String
    Dim strFilEmp As String
    ''' <summary>
    ''' Decimal keeps amounts in base ten, so 0.10 + 0.20 is exactly 0.30, where Double would give
    ''' 0.30000000000000004.
    ''' </summary>
    Dim decCanI As Decimal
    Dim decUniI As Decimal
    Dim decExtI As Decimal
    Dim decExeI As Decimal
    ''' <summary>
    ''' Math.Round on a Decimal rounds halves to even by default, so Math.Round(2.125D, 2) is 2.12;
    ''' passing MidpointRounding.AwayFromZero gives 2.13.
    ''' </summary>
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decSubI As Decimal
    Dim decSubE As Decimal
    ''' <summary>
    ''' These keep their value between calls, so a running sum not reset to 0 first adds onto the
    ''' last total: adding 100.50 and then 20.25 after an earlier 10 gives 130.75.
    ''' </summary>
    Dim decSaldo As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decSal As Decimal
    Dim decCanE As Decimal
    Dim decUniE As Decimal
    Dim decExtE As Decimal
    ''' <summary>
    ''' Decimal holds values up to about 7.9 × 10^28, and a sum past that throws OverflowException
    ''' instead of losing precision.
    ''' </summary>
    Dim decTotTot As Decimal
    Dim decIng As Decimal
    Dim decEgr As Decimal
    Dim decSuePer As Decimal
    ''' <summary>
    ''' A date kept as text takes its format from whatever built the string; CStr on a Date follows
    ''' the current culture's short date pattern, so the same date can read day-first on one machine
    ''' and month-first on another.
    ''' </summary>
    Dim strFechaG As String
    Dim strCveFol As String
    Dim strFol As String
    Dim strNum As String
    Dim strCveEmp As String
    Dim strDes As String
    Dim strCveEmp1 As String
    Dim strCveEmp2 As String
    Dim strPdf As String
    Dim strCveIng As String
    Dim strCtaBanco As String
    Dim strCtaBanBancob As String
    Dim intCri As Integer
    Dim intEmp As Integer
    Dim intJ As Integer
    Dim intK As Integer
    Dim intT As Integer
    Dim intC As Integer
    Dim strQrCode As String
    Dim strCmbPla As String
    Dim strCmbTur As String
    ''' <summary>
    ''' Parsing these strings with CDate also follows the current culture, so text written day-first
    ''' reads as a different date, or throws InvalidCastException, under a month-first culture.
    ''' </summary>
    Dim strFecIni As String
    Dim strFecFin As String
    Dim strFecPag As String
    Dim strPerPago As String
    Dim strBanco As String
    Dim strClabe As String
    Dim strCmbUni As String
    ''' <summary>
    ''' An unassigned Date holds Date.MinValue rather than Nothing, so a test for a missing date has
    ''' to compare against Date.MinValue.
    ''' </summary>
    Dim datfecIni As Date
    ''' <summary>
    ''' Subtracting two Dates yields a TimeSpan whose Days counts whole days between them, so two
    ''' dates a week apart give 7, and counting both ends needs 1 added.
    ''' </summary>
    Dim datFecFin As Date
    Dim decImp As Decimal
    Dim decSub As Decimal
    Dim decHorPorDia As Decimal
    ''' <summary>
    ''' DateDiff with DateInterval.Year counts year boundaries crossed, not full years completed, so
    ''' from the last day of one year to the first day of the next it returns 1.
    ''' </summary>
    Dim datFecNac As Date
    Dim datFecIng As Date
    ''' <summary>
    ''' A null column read through a DataRow comes back as DBNull.Value, not Nothing; CStr or CDec
    ''' on it throws InvalidCastException, so IsDBNull has to be checked first.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    ''' <summary>
    ''' While fs is open the file stays open in this process; closing br also closes fs, since a
    ''' BinaryReader closes its stream by default.
    ''' </summary>
    Dim fs As System.IO.FileStream
    ''' <summary>
    ''' ReadBytes returns fewer bytes than asked for when the stream ends first, and an empty array
    ''' once it is at the end, so the returned array's length is what counts.
    ''' </summary>
    Dim br As System.IO.BinaryReader
    Dim strMensaje As String
    Dim strPath1 As String
    Dim strPath2 As String
    ''' <summary>
    ''' Creating a MailAddress from these strings throws ArgumentNullException for Nothing,
    ''' ArgumentException for an empty string and FormatException for text that is not an address.
    ''' </summary>
    Dim strEmail1 As String
    Dim strEmail2 As String
    Dim strEmaGrl As String
    Dim strEmailX As String
    Dim strCmbBas As String
    Dim strRegFis As String
    Dim strTipConSat As String
    Dim strTipX As String
    Dim strPosX As String
    Dim strTipConSatI As String
    Dim strTipConSatE As String
    Dim strTipD As String
    Dim strPosD As String
    Dim strMetPag As String
    Dim strCveSub As String
    Dim strConIx As String
    Dim strConNomIx As String
    Dim strConEx As String
    Dim strConNomEx As String
    Dim strTipIx As String
    Dim strTipEx As String
    Dim strEmpXml As String
    Dim strNomEmp As String
    Dim strCveSat As String
    Dim strDesSub As String
    Dim strVecEmp As String
    Dim decConIimpX As Decimal
    Dim decConEimpX As Decimal
    ''' <summary>
    ''' Decimal keeps the scale of its operands, so 1.50D + 1.50D is 3.00D and prints as "3.00",
    ''' while 1.5D + 1.5D prints as "3.0".
    ''' </summary>
    Dim decSum As Decimal
    Dim decImpSub As Decimal
    Dim decSubCau As Decimal
    Dim bolSsl As Boolean
    Dim bolInter As Boolean
    Dim bolIngr As Boolean
    Dim intSsl As Integer
    Dim intKont As Integer
    Dim intEmpR As Integer
    Dim intII As Integer
    ''' <summary>
    ''' Identifiers in Visual Basic ignore case, so DatFec, datfecIni and datFecFin differ only by
    ''' their other letters, and a second field spelled datFec would clash with DatFec.
    ''' </summary>
    Dim DatFec As Date
    ''' <summary>
    ''' After data is written to a stream, its Position sits at the end, so reading it back returns
    ''' nothing until Position is set to 0 or Seek moves it; a stream that cannot seek cannot be
    ''' rewound.
    ''' </summary>
    Dim stmRuta As System.IO.Stream
    Dim decIsptSal As Decimal
    Dim decIsptFav As Decimal
    Dim decIsptPag As Decimal

End Class
