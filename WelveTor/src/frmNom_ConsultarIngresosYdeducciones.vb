#Region "Imports"
Imports System.Data.SqlClient
Imports DllActualizaBDNom.ActualizaNom
Imports DllActualizaBDCnt.ActualizaCnt
Imports DllActualizaSsDat.ActualizaSS
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Data.OleDb
#End Region

Partial Public Class frmNom_ConsultarIngresosYdeducciones
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning a new instance to a field
    ''' moves those handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolBarButton raises no Click event of its own; presses on ExhibeTodo, Insertar, Imprimir
    ''' and the other buttons reach code through this ToolBar's ButtonClick event, whose e.Button
    ''' tells which button was pressed by comparing object references.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A single ToolTip component serves any number of controls; each control gets its text through
    ''' SetToolTip, and calling it again on the same control replaces the earlier text.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextChanged on this box fires on every keystroke and also when code assigns Text, so a
    ''' handler that reacts to it runs during programmatic loads as well as typing.
    ''' </summary>
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An Image loaded with Image.FromFile keeps its file locked until that Image is disposed, and
    ''' assigning a new Image to the PictureBox does not dispose the one it replaces.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The DataGrid applies this style only when its MappingName equals the name of the bound table
    ''' or list. Each column style applies only when its MappingName equals a column name; a
    ''' mismatch falls back to default columns without an error.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As WelveTor.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' When DataSource is a DataSet and DataMember is not set, the DataGrid shows expandable links
    ''' to the set's tables rather than the rows of one table; DataMember picks the table whose rows
    ''' are shown.
    ''' </summary>
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As WelveTor.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' Inside this class the name Int resolves to this field, not to the Visual Basic Int function,
    ''' because class members take precedence over imported module members; Int(x) written here
    ''' refers to the field, so Conversion.Int or Math.Floor must be named in full.
    ''' </summary>
    Friend WithEvents Int As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked reads True when CheckState is Checked and also when it is Indeterminate, so code
    ''' that must tell those two apart has to test CheckState instead.
    ''' </summary>
    Friend WithEvents chkRepCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepImg As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ClaveN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImssN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PuestoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DeptoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GrupoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIngN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaCon As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkRepCla As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ContextMenu opens on right-click only for a control whose ContextMenu property is set to
    ''' it, and each of its MenuItem entries raises its own Click event.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu

#End Region

    ''' <summary>
    ''' All the state from here to the end of the class is kept per form instance: String and
    ''' DataRow fields start as Nothing, numbers at 0 and Booleans at False, and each keeps its last
    ''' value across event handlers until code overwrites it.
    ''' </summary>
    Private strNom As String
    ''' <summary>
    ''' An open reader keeps its connection busy. Close or Dispose it before running another command
    ''' on the connection it was read from.
    ''' </summary>
    Private darNom As SqlDataReader
    ''' <summary>
    ''' A reader column holding DBNull makes GetString, GetDecimal and similar typed getters throw,
    ''' so nullable columns need IsDBNull checked before the value is read.
    ''' </summary>
    Private darIms As SqlDataReader
    Private strIms As String
    Private strTabVacAgu As String
    Private darTabVacAgu As SqlDataReader
    ''' <summary>
    ''' Read must be called once before the first row is available and returns False when the query
    ''' returned no rows or the last row has been passed; HasRows reports whether any rows came back
    ''' without moving the cursor.
    ''' </summary>
    Private darConIng As SqlDataReader
    Private strConIng As String
    Private darNomNom As SqlDataReader
    Private strNomNom As String
    Private strAcu As String
    Private darAcu As SqlDataReader
    Private strEmp As String
    ''' <summary>
    ''' Wrapping a reader's use in Using, or closing it in a Finally block, closes it even when an
    ''' exception is thrown mid-loop, so later commands on the same connection are not blocked.
    ''' </summary>
    Private darEmp As SqlDataReader
    Private strIngVar As String
    Private darIngVar As SqlDataReader
    Private strIngr As String
    Private darIngr As SqlDataReader
    Private strEgre As String
    Private darEgre As SqlDataReader
    Private darCla As SqlDataReader
    Private strCla As String
    Private strPue As String
    Private darPue As SqlDataReader
    Private strDep As String
    Private darDep As SqlDataReader
    Private strGpo As String
    Private darGpo As SqlDataReader
    Private darCiu As SqlDataReader
    Private strCiu As String
    Private darCon As SqlDataReader
    Private strCon As String
    Private darCon2 As SqlDataReader
    Private strCon2 As String
    Private darClaCon As SqlDataReader
    Private strClaCon As String
    Private strCdx As String
    Private strSum As String
    Private strDatos As String
    Private strIncFolio As String
    ''' <summary>
    ''' Converting text to an Integer with CInt rounds halves to the nearest even number, so "2.5"
    ''' becomes 2 and "3.5" becomes 4, whereas Integer.Parse rejects "2.5" with a FormatException.
    ''' </summary>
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
    Private strFilSolo As String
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
    Private strPosX As String
    ''' <summary>
    ''' intI, intJ, intK and intN are fields, not locals. A loop that calls another routine using
    ''' the same counter will find its value changed on return.
    ''' </summary>
    Private intI As Integer
    ''' <summary>
    ''' Integer arithmetic in Visual Basic is checked by default, so a result beyond 2,147,483,647
    ''' or below -2,147,483,648 throws OverflowException unless integer overflow checks are removed
    ''' for the project.
    ''' </summary>
    Private intEdad As Integer
    Private intAntig As Integer
    Private intIngr As Integer
    Private intEgre As Integer
    Private intFolio As Integer
    Private intJ As Integer
    Private intMax As Integer
    Private intPos As Integer
    Private intK As Integer
    Private intN As Integer
    ''' <summary>
    ''' These flags are fields rather than locals, so a flag set True by one lookup stays True for
    ''' every later check until code sets it back to False.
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
    Private bolExisteReg As Boolean
    Private bolUltFec As Boolean
    Private strRfc As String
    Private strPat As String
    Private strMat As String
    Private strDom As String
    Private strExt As String
    Private strInt As String
    Private strEmp2 As String
    Private strFolNom As String
    Private strCol As String
    Private strCp As String
    Private strEmpImg As String
    Private strTel As String
    Private strEma As String
    Private strImsX As String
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
    Private strPsw As String
    Private strNomEmp As String
    Private strFilReg As String
    ''' <summary>
    ''' These amounts are Decimal, so sums and products stay exact in base ten. A result past about
    ''' 7.9E28 throws OverflowException rather than wrapping.
    ''' </summary>
    Private decCanI As Decimal
    Private decUniI As Decimal
    Private decExtI As Decimal
    Private decSueDia As Decimal
    Private decSueInt As Decimal
    Private decSub As Decimal
    ''' <summary>
    ''' Math.Round on a Decimal uses banker's rounding by default, so 2.345 rounded to two places
    ''' gives 2.34 and 2.355 gives 2.36; passing MidpointRounding.AwayFromZero makes both halves
    ''' round up.
    ''' </summary>
    Private decTot As Decimal
    Private decDiasDesp As Decimal
    Private DecDiasPunt As Decimal
    Private decHrsDia As Decimal
    Private decIngPunDes As Decimal
    Private decCanE As Decimal
    Private decUniE As Decimal
    Private decExtE As Decimal
    Private decTotIng As Decimal
    Private decTotDed As Decimal
    Private decOrdSep As Decimal
    Private decIngGra As Decimal
    Private decIngExe As Decimal
    Private decSubEmp As Decimal
    Private decTem As Decimal
    Private decIspt As Decimal
    Private decImss As Decimal
    Private decOrd As Decimal
    Private decSep As Decimal
    Private decIngGrav As Decimal
    Private decIngGravAnt As Decimal
    ''' <summary>
    ''' Dividing a Decimal by zero throws DivideByZeroException, unlike Double, which yields
    ''' Infinity or NaN, so a zero divisor in any of these amounts stops the calculation with an
    ''' exception.
    ''' </summary>
    Private decSalMinDFCdx As Decimal
    Private decDiasCdx As Decimal
    Private strFechaG As String
    Private strCveFol As String
    Private strFol As String
    Private strNum As String
    Private strCveEmp As String
    Private strDes As String
    Private strFilFecha As String
    Private strCveCon As String
    Private strBim As String
    Private strStaBaj As String
    Private strFecBaj As String
    ''' <summary>
    ''' Dates held as text and converted with CDate or Date.Parse are read in the current culture,
    ''' so the same day-and-month string can give different dates on machines with day-first and
    ''' month-first settings.
    ''' </summary>
    Private strFec1 As String
    Private strFec2 As String
    Private strDesCon As String
    Private strVecCon As String
    Private strPos As String
    Private strVar As String
    Private strAnos As String
    Private strMeses As String
    Private strFecModG As String
    Private strFecActG As String
    Private strCmbBas As String
    Private decIngBimTot As Decimal
    Private decIngBimNet As Decimal
    Private decIngBimVar As Decimal
    Private decSueDiaVar As Decimal
    Private decSueIntBim As Decimal
    Private decDiasVac As Decimal
    Private decDiasAgu As Decimal
    Private decPriVac As Decimal
    Private decVacBim As Decimal
    Private decAguBim As Decimal
    ''' <summary>
    ''' DateDiff with DateInterval.Year or DateInterval.Month counts calendar boundaries crossed,
    ''' not whole elapsed periods: from the last day of one year to the first day of the next it
    ''' returns 1 year although only one day has passed.
    ''' </summary>
    Private intMeses As Integer
    Private intAnos As Integer
    Private intDias As Integer
    Private intAnosAnt As Integer
    Private intMesAnt As Integer
    Private intDiasVac As Integer
    Private intDiasAgu As Integer
    Private IntDiaFeb As Integer
    ''' <summary>
    ''' DateTime fields start at DateTime.MinValue (1/1/0001 00:00). A SQL Server datetime column
    ''' rejects that value because its range starts in 1753, so assign these before sending them as
    ''' parameters or in query text.
    ''' </summary>
    Private datFec1 As DateTime
    Private datFec2 As DateTime
    Private datFecMod As DateTime
    Private datFecha As DateTime
    Private datFecBaj As DateTime
    Private decImp As Decimal
    Private decIngTem As Decimal
    Private decIngTem2 As Decimal
    Private decIngTem3 As Decimal
    Private decIngTemNom As Decimal
    Private decSuePer As Decimal
    Private decIsptFav As Decimal
    Private decIsptSal As Decimal
    Private decSueIntCdx As Decimal
    Private decSalMinDF As Decimal
    Private decCanBasPue As Decimal
    Private decCanBas As Decimal
    Private decCanBasX As Decimal
    Private decHrsDiaX As Decimal
    Private decTotPercep As Decimal
    Private decImpTem As Decimal
    ''' <summary>
    ''' Like the other Decimal fields, these start at 0, so a product taken with one of them before
    ''' it is assigned yields 0.
    ''' </summary>
    Private dec12 As Decimal
    Private dec16 As Decimal
    Private dec25 As Decimal
    Private decSubFij As Decimal
    Private strBasSuePue As String
    Private strCmbUni As String
    Private strUniBasX As String
    Private strTipReg As String
    ''' <summary>
    ''' Respuesta is typed As Object, so a value type stored in it is boxed; read it back with a
    ''' cast to the stored type.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' Subtracting one DateTime from another gives a TimeSpan, whose Days property holds whole days
    ''' and drops the remaining hours, while TotalDays keeps the fraction.
    ''' </summary>
    Private datFecNac As DateTime
    Private datFecIng As DateTime
    Private datUltFec As DateTime
    ''' <summary>
    ''' A DataRow belongs to the DataTable that created it through NewRow; adding a row that already
    ''' sits in another table throws ArgumentException, so such a row has to be copied, for example
    ''' with ImportRow.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow
    Private dr5 As DataRow
    ''' <summary>
    ''' fs and br hold an operating system file handle for as long as they stay open, which keeps
    ''' the file locked. Closing br also closes the stream under it unless the reader was created
    ''' with leaveOpen.
    ''' </summary>
    Private fs As FileStream
    Private br As BinaryReader
    Private decIAG As Decimal
    Private decIPV As Decimal
    Private decIGra As Decimal
    Private decFI As Decimal

End Class
