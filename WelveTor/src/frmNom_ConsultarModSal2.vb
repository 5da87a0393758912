' Declares the controls of a Windows Forms form and a large set of private fields that its other
' members use as shared state. The controls are a legacy toolbar with buttons, text boxes grouped
' in group boxes, a logo picture box, a tooltip, two context menus, an error provider, and a
' DataGrid whose single table style lists one column object per displayed field. The fields below
' the region pair query strings with SqlDataReader references and add Decimal, Integer, Date,
' Boolean, DataRow and file-stream variables. Any member of the class can read or overwrite these
' fields, and their values persist between calls.
Partial Public Class frmNom_ConsultarModSal2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents makes each control visible across the assembly and lets methods attach to
    ''' its events with Handles clauses. The legacy ToolBar raises a single ButtonClick event for
    ''' all of its buttons, so a handler tells these buttons apart through the event argument's
    ''' Button property, not through events on each button.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' One ToolTip component serves any number of controls; each control's tip text is assigned
    ''' separately through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGridTableStyle takes effect only when its MappingName matches the name of the table
    ''' bound to the grid. Otherwise the grid generates its own columns and ignores every column
    ''' style declared below.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Each column style finds its data through its own MappingName, not through this field's name,
    ''' so renaming a field does not change the data column it shows.
    ''' </summary>
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' The order of these declarations has no effect on the grid's layout. Columns appear in the
    ''' order they were added to the table style's GridColumnStyles collection.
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
    Friend WithEvents ClaveN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecMod As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' A legacy ContextMenu appears only on a control whose ContextMenu property points to it; the
    ''' MenuItem below raises its own Click event when chosen.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The form holds a single ErrorProvider, so every control marked through SetError shares its
    ''' icon and blink settings.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCla As System.Windows.Forms.TextBox
    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
#End Region
    ''' <summary>
    ''' Dim at class level declares Private instance fields. A String field starts as Nothing, so
    ''' calling a member such as Length on it throws NullReferenceException until the field is
    ''' assigned.
    ''' </summary>
    Dim strNom As String
    ''' <summary>
    ''' A SqlDataReader is forward-only and read-only, and it occupies its connection until closed.
    ''' A reader kept in a field outlives the method that opened it, so it has to be closed before
    ''' another command runs on the same connection, unless that connection allows multiple active
    ''' result sets.
    ''' </summary>
    Dim darNom As System.Data.SqlClient.SqlDataReader
    Dim strTabVacAgu As String
    Dim darTabVacAgu As System.Data.SqlClient.SqlDataReader
    Dim darConIng As System.Data.SqlClient.SqlDataReader
    Dim strConIng As String
    Dim strAcu As String
    Dim darAcu As System.Data.SqlClient.SqlDataReader
    Dim strEmp As String
    Dim darEmp As System.Data.SqlClient.SqlDataReader
    Dim darCdx2 As System.Data.SqlClient.SqlDataReader
    Dim strCdx2 As String
    Dim strIngr As String
    Dim darIngr As System.Data.SqlClient.SqlDataReader
    Dim strEgre As String
    Dim darEgre As System.Data.SqlClient.SqlDataReader
    Dim darCla As System.Data.SqlClient.SqlDataReader
    Dim strCla As String
    Dim strPue As String
    Dim darPue As System.Data.SqlClient.SqlDataReader
    Dim strDep As String
    Dim darDep As System.Data.SqlClient.SqlDataReader
    Dim strGpo As String
    Dim darGpo As System.Data.SqlClient.SqlDataReader
    Dim darCiu As System.Data.SqlClient.SqlDataReader
    Dim strCiu As String
    Dim darAbm As System.Data.SqlClient.SqlDataReader
    Dim strAbm As String
    Dim darCon As System.Data.SqlClient.SqlDataReader
    Dim strCon As String
    Dim darClaCon As System.Data.SqlClient.SqlDataReader
    Dim strClaCon As String
    Dim strCdx As String
    Dim strSum As String
    Dim strDatos As String
    Dim strIncFolio As String
    Dim strFolio As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strClave As String
    Dim strNomCom As String
    Dim strCveCiu As String
    Dim strCvePue As String
    Dim strCveDep As String
    Dim strCveGpo As String
    Dim strTem As String
    Dim strFilSolo As String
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
    ''' Integer fields start at 0. Because counters such as intI are fields rather than locals, they
    ''' keep their last value after a method returns, and each loop must set its own starting value.
    ''' </summary>
    Dim intI As Integer
    Dim intEdad As Integer ' Para calcular la edad del Empleado
    Dim intAntig As Integer 'Para calcular los años de servicio que tiene el Empleado
    Dim intIngr As Integer
    Dim intEgre As Integer
    Dim intFolio As Integer
    Dim intJ As Integer
    Dim intMax As Integer
    Dim intPos As Integer
    Dim intCon As Integer
    ''' <summary>
    ''' Boolean fields start False and are never reset automatically. A flag set True by one lookup
    ''' stays True in the next call until code assigns it again.
    ''' </summary>
    Dim bolExisteCiu As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteFolNom As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteClaCon As Boolean
    Dim bolExisteReg As Boolean
    Dim bolUltFec As Boolean
    Dim bolExisteAbm As Boolean
    Dim strRfc As String
    Dim strPat As String
    Dim strMat As String
    Dim strDom As String
    Dim strExt As String
    Dim strInt As String
    Dim strEmp2 As String ' Para el nombre completo del Empleado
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
    Dim strPreAho As String
    ''' <summary>
    ''' Decimal stores base-10 values exactly, so 0.1 plus 0.2 yields exactly 0.3, whereas Double
    ''' would give a nearby binary value. These fields start at 0 and keep running totals between
    ''' calls unless they are cleared.
    ''' </summary>
    Dim decCanI As Decimal
    Dim decUniI As Decimal
    Dim decExtI As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decSub As Decimal
    Dim decTot As Decimal
    Dim decCanE As Decimal
    Dim decUniE As Decimal
    Dim decExtE As Decimal
    Dim decTotIng As Decimal
    Dim decTotDed As Decimal
    Dim decOrdSep As Decimal
    Dim decIngGra As Decimal
    Dim decIngExe As Decimal
    Dim decSubEmp As Decimal
    Dim decTem As Decimal
    Dim decIspt As Decimal
    Dim decImss As Decimal
    Dim decOrd As Decimal
    Dim decSep As Decimal
    Dim decIngGrav As Decimal
    Dim decIngGravAnt As Decimal
    Dim strFechaG As String
    Dim strCveFol As String
    Dim strFol As String
    Dim strNum As String
    Dim strCveEmp As String
    Dim strDes As String
    Dim strFilFecha As String
    Dim strCveCon As String
    Dim strBim As String
    Dim strIms1 As String
    Dim strIms2 As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strDesCon As String
    Dim strVecCon As String
    Dim strPos As String
    Dim strVar As String
    Dim strAnos As String
    Dim strMeses As String
    Dim strFecModG As String
    Dim strFecActG As String
    Dim decIngBimTot As Decimal
    Dim decIngBimNet As Decimal
    Dim decIngBimVar As Decimal
    Dim decSueDiaVar As Decimal
    Dim decSueIntBim As Decimal
    Dim decDiasVac As Decimal
    Dim decDiasAgu As Decimal
    Dim decPriVac As Decimal
    Dim decVacBim As Decimal
    Dim decAguBim As Decimal
    Dim intMeses As Integer
    Dim intAnos As Integer
    Dim intDias As Integer
    Dim intAnosAnt As Integer
    Dim intMesAnt As Integer
    Dim intDiasVac As Integer
    Dim intDiasAgu As Integer
    Dim IntDiaFeb As Integer
    Dim intMes As Integer
    ''' <summary>
    ''' Date fields start at Date.MinValue rather than at the current date. A year difference taken
    ''' from an unassigned one to today therefore comes out above 2000.
    ''' </summary>
    Dim datFec1 As Date
    Dim datFec2 As Date
    Dim datFecMod As Date
    Dim datFecha As Date
    Dim decImp As Decimal
    Dim decIngTem As Decimal
    Dim strInfNum As String
    Dim strInfFec As String
    Dim strInfTip As String
    Dim strInfDsc As String
    Dim strArch2 As String
    Dim strTemp As String
    Dim decInfDsc As Decimal
    ''' <summary>
    ''' Because it is declared As Object, any member access on Respuesta is late-bound and compiles
    ''' only with Option Strict Off. A value type stored in it is boxed.
    ''' </summary>
    Dim Respuesta As Object
    Dim datFecNac As Date
    Dim datFecIng As Date
    Dim datUltFec As Date
    ''' <summary>
    ''' DataRow fields hold references to rows that still belong to their table, so assigning
    ''' through one edits that table's row directly, with no copy involved.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    ''' <summary>
    ''' A BinaryReader built on a FileStream closes that stream when the reader itself is closed.
    ''' Closing the reader is therefore enough, and closing the stream again afterwards has no
    ''' further effect.
    ''' </summary>
    Dim fs As System.IO.FileStream
    Dim br As System.IO.BinaryReader
    Dim strArch As String
    Dim strSueInt As String
    Dim strFecMod As String
    Dim strLinea As String
    Dim strRegPat As String
    Dim strKont As String
    Dim strTxt As String
    Dim strPF As String
    ''' <summary>
    ''' Typed as the base Stream, this field can hold any stream subtype. The handle behind it stays
    ''' open until Close or Dispose is called on it.
    ''' </summary>
    Dim stmRuta As System.IO.Stream
End Class
