' Declares the controls and the class-level working state of a Windows Forms window that inherits
' from Form; the code here holds only fields, with no methods or handlers. The controls are held
' in Friend WithEvents fields, so methods of the class can attach to their events with Handles
' clauses. The grid column fields are of type DataGridTextBoxColumnNoActiveCell rather than the
' stock DataGridTextBoxColumn. Below the controls sit paired String and SqlDataReader fields,
' counters, flags, Decimal accumulators, Date values, DataRow references, and a FileStream with a
' BinaryReader. Because each of these is a field rather than a local, every method of the class
' reads and overwrites the same copies, so values left by one routine stay visible to whichever
' routine runs next.
Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' When a Container is assigned here, disposing it disposes each component that was added to
    ''' it, which is how non-visual components are released along with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Buttons belong to the ToolBar's Buttons collection, and the order they are added there sets
    ''' their left-to-right position; the order of these declarations does not.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ToolBarButton raises no click event of its own; this ToolBar raises ButtonClick and passes
    ''' the pressed button in its event arguments, so a handler tells buttons apart by comparing
    ''' against the button fields.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' One ToolTip component serves every control on the form; each control's hint is registered
    ''' with SetToolTip against this single instance.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A table style takes effect only when its MappingName matches the name of the table or list
    ''' bound to the grid; otherwise the grid falls back to default columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Each column style binds to a data column through its own MappingName, so the field name does
    ''' not have to match the data column it shows.
    ''' </summary>
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' The legacy DataGrid lays out columns only through the table styles in its TableStyles
    ''' collection, so a column field appears on screen only after it is added to a style in that
    ''' collection.
    ''' </summary>
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Int As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked reports True or False while ThreeState is off, and CheckedChanged fires on every
    ''' toggle, including toggles made from code.
    ''' </summary>
    Friend WithEvents chkRepCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepImg As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ClaveN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImssN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PuestoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DeptoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GrupoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIngN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaCon As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkRepCla As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' Classic ContextMenu and MenuItem fields coexist with the ContextMenuStrip fields further
    ''' down; a control shows one or the other through its ContextMenu or ContextMenuStrip property,
    ''' and each MenuItem raises Click.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' SetError on this provider shows an icon with a message beside the given control, and the
    ''' icon stays until the error text for that control is cleared.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCla As System.Windows.Forms.TextBox
    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPue As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCla As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCla As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDep As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbNom As System.Windows.Forms.ComboBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Generar As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Toolbar buttons choose their icon by ImageIndex into the ImageList assigned to the ToolBar,
    ''' so reordering images here changes which icon each button shows.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value on each picker is a full Date that includes a time of day, so any code reading it
    ''' decides whether that time part matters.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SueDia As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuelInt As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' Value must stay between Minimum and Maximum; assigning a number outside that range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkRes As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fraNom As System.Windows.Forms.GroupBox
    Friend WithEvents fraFil As System.Windows.Forms.GroupBox
    Friend WithEvents fraRes As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ContextMenuStrip raises ItemClicked on the strip and Click on each ToolStripMenuItem, so
    ''' either can be handled through these WithEvents fields.
    ''' </summary>
    Friend WithEvents cmsEmp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarEmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraImp As System.Windows.Forms.GroupBox
    Friend WithEvents chkImpDir As System.Windows.Forms.CheckBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkTodDep As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents grdDep As System.Windows.Forms.DataGrid
    Friend WithEvents grdEgre As System.Windows.Forms.DataGrid
    Friend WithEvents grdIngr As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' SelectedIndex is -1 while nothing is chosen, and SelectedItem then returns Nothing.
    ''' </summary>
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chkRepDet As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmsCon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdEmp3 As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' A grid may hold several table styles, and it uses whichever one has a MappingName that
    ''' matches the current data source.
    ''' </summary>
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGE As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    ''' <summary>
    ''' From here on the fields are plain Private variables without WithEvents. Strings start as
    ''' Nothing, numbers as 0 and Booleans as False until a method assigns them.
    ''' </summary>
    Private strNom As String
    ''' <summary>
    ''' A SqlDataReader is forward-only and keeps its connection busy until it is closed. Without
    ''' multiple active result sets, a second command on that connection fails while one of these
    ''' readers is still open, so each reader has to be closed before the next query on the same
    ''' connection.
    ''' </summary>
    Private darNom As SqlClient.SqlDataReader
    Private darTab As SqlClient.SqlDataReader
    Private strTab As String
    Private strAcu As String
    Private darAcu As SqlClient.SqlDataReader
    Private strEmp As String
    Private darEmp As SqlClient.SqlDataReader
    Private strEmp3 As String
    Private darEmp3 As SqlClient.SqlDataReader
    Private strIngr As String
    Private darIngr As SqlClient.SqlDataReader
    Private strAbm As String
    Private darAbm As SqlClient.SqlDataReader
    Private strNume As String
    Private darNume As SqlClient.SqlDataReader
    Private strEgre As String
    Private darEgre As SqlClient.SqlDataReader
    Private darCla As SqlClient.SqlDataReader
    Private strCla As String
    Private strPue As String
    Private darPue As SqlClient.SqlDataReader
    Private strDep As String
    Private darDep As SqlClient.SqlDataReader
    Private strGpo As String
    Private darGpo As SqlClient.SqlDataReader
    Private darCiu As SqlClient.SqlDataReader
    Private strCiu As String
    Private darCon As SqlClient.SqlDataReader
    Private strCon As String
    Private darClaCon As SqlClient.SqlDataReader
    Private strClaCon As String
    Private strCdx As String
    Private strDatos As String
    Private strSum As String
    Private strIncFolio As String
    Private strFolio As String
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
    ''' Counters kept as fields retain their last value between calls, so a loop reusing one must
    ''' set it before use, and a nested call that uses the same counter overwrites the outer loop's
    ''' value.
    ''' </summary>
    Private intI As Integer
    Private intEdad As Integer
    Private intAntig As Integer
    Private intIngr As Integer
    Private intEgre As Integer
    Private intFolio As Integer
    Private intJ As Integer
    Private intMax As Integer
    Private intDep As Integer
    ''' <summary>
    ''' Each flag keeps its last assignment between lookups, so a method that relies on one has to
    ''' set it on every path, or it reads the result left by an earlier run.
    ''' </summary>
    Private bolExisteCiu As Boolean
    Private bolExisteEmp As Boolean
    Private bolExisteDep As Boolean
    Private bolExistePue As Boolean
    Private bolExisteCla As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteFolNom As Boolean
    Private bolExisteCon As Boolean
    Private bolExisteClaCon As Boolean
    Private bolRes As Boolean
    Private strRfc As String
    Private strPat As String
    Private strMat As String
    Private strDom As String
    Private strExt As String
    Private strInt As String
    Private strEmp2 As String
    Private strFilTipo As String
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
    Private strFecBaj As String
    Private strNomc As String
    Private strUnid As String
    Private strConI As String
    Private strConE As String
    Private strNconI As String
    Private strNconE As String
    Private strUnidI As String
    Private strUnidE As String
    Private strCveConAnt As String
    Private strPsw As String
    Private strFilCla As String
    Private strFilDep As String
    Private strFilPue As String
    Private strFilNom As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strPreAho As String
    Private strFilEmp As String
    Private strUniCon As String
    ''' <summary>
    ''' Decimal stores base-ten digits exactly, so adding 0.10 and 0.20 gives exactly 0.30, where
    ''' Double does not. A sum beyond roughly 7.9E28 raises OverflowException instead of wrapping
    ''' around.
    ''' </summary>
    Private decCanI As Decimal
    Private decUniI As Decimal
    Private decExtI As Decimal
    Private decSueDia As Decimal
    Private decSueInt As Decimal
    Private decSub As Decimal
    Private decTotIng As Decimal
    Private decIngExe As Decimal
    Private decIngGra As Decimal
    Private decTotIngAnt As Decimal
    Private decTotIsptAno As Decimal
    Private decUnit As Decimal
    Private decSubEmp As Decimal
    Private decExe As Decimal
    Private decTot As Decimal
    Private decLimInf As Decimal
    Private decPorc As Decimal
    Private decFij As Decimal
    Private decSubFij As Decimal
    Private decLimSup As Decimal
    Private decSubPag As Decimal
    Private decCanE As Decimal
    Private decUniE As Decimal
    Private decExtE As Decimal
    Private decNumI As Decimal
    Private decNumE As Decimal
    Private decIspt As Decimal
    Private decIngTem As Decimal
    Private decIngGravAnt As Decimal
    Private strFechaG As String
    Private strCveFol As String
    Private strFol As String
    Private strNum As String
    Private strCveEmp As String
    Private strDes As String
    Private strFilFecha As String
    Private strCveCon As String
    Private strFilFec As String
    Private strApePat As String
    Private strApeMat As String
    Private strNomEmp As String
    Private strNomComp As String
    Private strFec1 As String
    Private strFec2 As String
    Private strDesCon As String
    Private strCveTip As String
    Private strCvePos As String
    Private strTabIspt As String
    Private strVecCon As String
    Private strPos As String
    Private strStaBaj As String
    Private strCmbBas As String
    Private intCri As Integer
    Private intCriAnt As Integer
    Private intPos As Integer
    Private decImp As Decimal
    Private decIsptFav As Decimal
    Private decIsptSal As Decimal
    Private decSuePer As Decimal
    Private decSum As Decimal
    Private decIngGrav As Decimal
    Private decIngExen As Decimal
    ''' <summary>
    ''' Being typed as Object, this field accepts any value, and member calls or comparisons on it
    ''' are resolved at run time when Option Strict is off.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' An unassigned Date field holds Date.MinValue, midnight on 1/1/0001, so an age or span
    ''' computed from a date that was never set yields a huge number instead of an error.
    ''' </summary>
    Private datFecNac As Date
    Private datFecIng As Date
    Private datFecBaj As Date
    ''' <summary>
    ''' These fields hold references to rows rather than copies, so an edit made through one changes
    ''' the row inside its owning DataTable.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    ''' <summary>
    ''' The BinaryReader reads from the stream it wraps and advances that stream's position with
    ''' each read. By default, closing or disposing the reader also closes the stream.
    ''' </summary>
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader

#End Region

End Class
