Imports System.IO


Partial Public Class frmNom_ConsultarSua
    Inherits System.Windows.Forms.Form



    Dim strNom As String
    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until Close is called, and with default connection
    ''' settings a second reader cannot be opened on that connection while this one is open. As a
    ''' form field, the reader stays reachable after the method that filled it returns, so leaving
    ''' scope does not release it.
    ''' </summary>
    Dim darNom As SqlClient.SqlDataReader

    Dim strTabVacAgu As String
    ''' <summary>
    ''' Each Read call moves forward one row and returns False once the rows run out, so rows
    ''' already read cannot be revisited without running the command again.
    ''' </summary>
    Dim darTabVacAgu As SqlClient.SqlDataReader

    ''' <summary>
    ''' Reading a column by name or ordinal before the first successful Read, or after Read has
    ''' returned False, throws InvalidOperationException.
    ''' </summary>
    Dim darConIng As SqlClient.SqlDataReader
    Dim strConIng As String

    Dim strAcu As String
    ''' <summary>
    ''' A database NULL comes back as DBNull.Value, and converting it straight to a String, Decimal
    ''' or Date throws InvalidCastException; IsDBNull on the reader tests the column before
    ''' converting it.
    ''' </summary>
    Dim darAcu As SqlClient.SqlDataReader

    Dim strEmp As String
    Dim darEmp As SqlClient.SqlDataReader

    ''' <summary>
    ''' Closing a reader that was opened with CommandBehavior.CloseConnection also closes its
    ''' connection; without that flag the connection stays open after the reader closes.
    ''' </summary>
    Dim darCdx2 As SqlClient.SqlDataReader
    Dim strCdx2 As String


    Dim strIngr As String
    Dim darIngr As SqlClient.SqlDataReader

    Dim strEgre As String
    Dim darEgre As SqlClient.SqlDataReader

    Dim darCla As SqlClient.SqlDataReader
    Dim strCla As String

    Dim strPue As String
    Dim darPue As SqlClient.SqlDataReader

    Dim strDep As String
    Dim darDep As SqlClient.SqlDataReader

    Dim strGpo As String
    Dim darGpo As SqlClient.SqlDataReader

    Dim darCiu As SqlClient.SqlDataReader
    Dim strCiu As String

    Dim darAbm As SqlClient.SqlDataReader
    Dim strAbm As String

    Dim darCon As SqlClient.SqlDataReader
    Dim strCon As String

    Dim darClaCon As SqlClient.SqlDataReader
    Dim strClaCon As String

    Dim strCdx As String

    Dim strSum As String

    Dim strDatos As String

    Dim strIncFolio As String
    Dim strFolio As String

    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. Concatenation with &amp; treats
    ''' Nothing as empty, but calling .Length, .Trim or .Substring on an unassigned one throws
    ''' NullReferenceException.
    ''' </summary>
    Dim strFiltro As String
    ''' <summary>
    ''' String comparison with = follows Option Compare, which is Binary unless the file or project
    ''' sets Text, so "abc" = "ABC" is False under the default.
    ''' </summary>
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
    ''' These are form-level fields, so they keep their values from one call to the next. A loop or
    ''' counter using one starts from whatever the previous call left unless it sets the field
    ''' first.
    ''' </summary>
    Dim intI As Integer
    Dim intEdad As Integer
    ''' <summary>
    ''' Integer holds -2,147,483,648 to 2,147,483,647, and with VB's default overflow checking,
    ''' going past either end throws OverflowException instead of wrapping. Converting a fraction
    ''' with CInt rounds half to even: CInt(2.5) gives 2 and CInt(3.5) gives 4.
    ''' </summary>
    Dim intAntig As Integer
    Dim intIngr As Integer
    Dim intEgre As Integer
    Dim intFolio As Integer
    Dim intJ As Integer
    Dim intMax As Integer
    Dim intPos As Integer
    Dim intCon As Integer

    ''' <summary>
    ''' Boolean fields start False, so a flag that no code has set yet reads as False. Because it is
    ''' a field, it otherwise keeps whatever value the last assignment left until something resets
    ''' it.
    ''' </summary>
    Dim bolExisteCiu As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCla As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteClaCon As Boolean
    Dim bolExisteReg As Boolean
    Dim bolExisteFolNom As Boolean
    Dim bolExisteAbm As Boolean
    Dim bolUltFec As Boolean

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


    Dim strPreAho As String


    ''' <summary>
    ''' Decimal stores base-10 digits exactly, so amounts like 0.10 add up without the drift Double
    ''' would give. Mixing a Double into these sums converts the result and brings that drift back.
    ''' </summary>
    Dim decCanI As Decimal
    ''' <summary>
    ''' Math.Round on a Decimal also rounds half to even by default: Math.Round(2.345D, 2) gives
    ''' 2.34, while passing MidpointRounding.AwayFromZero gives 2.35.
    ''' </summary>
    Dim decUniI As Decimal
    Dim decExtI As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decSub As Decimal
    ''' <summary>
    ''' Decimal division that does not end is cut to about 28 significant digits. 1D / 3D gives
    ''' 0.3333333333333333333333333333, so multiplying that back by 3 gives
    ''' 0.9999999999999999999999999999, not 1.
    ''' </summary>
    Dim decTot As Decimal
    Dim decCanE As Decimal
    Dim decUniE As Decimal
    Dim decExtE As Decimal
    Dim decTotIng As Decimal
    ''' <summary>
    ''' Dividing a Decimal by zero throws DivideByZeroException, unlike Double, which gives Infinity
    ''' or NaN.
    ''' </summary>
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
    ''' <summary>
    ''' Decimal arithmetic that exceeds its range throws OverflowException rather than wrapping or
    ''' saturating.
    ''' </summary>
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


    ''' <summary>
    ''' Decimal fields start at 0D and keep their value between calls. A running total therefore
    ''' adds onto the previous result unless it is set back to zero first.
    ''' </summary>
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

    ''' <summary>
    ''' The \ operator truncates integer division toward zero, so 7 \ 2 is 3. The / operator returns
    ''' a Double, so 5 / 2 is 2.5, and assigning that back to an Integer rounds it to 2.
    ''' </summary>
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
    ''' An unassigned Date field holds #1/1/0001#, not a null. Checks for "no date yet" must compare
    ''' against that value or track it separately.
    ''' </summary>
    Dim datFec1 As Date
    ''' <summary>
    ''' Subtracting one Date from another gives a TimeSpan. DateDiff with DateInterval.Year counts
    ''' calendar-year boundaries crossed, so it returns 1 from the last day of one year to the first
    ''' day of the next, even though only one day passed.
    ''' </summary>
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
    Dim strFilFec As String
    Dim decInfDsc As Decimal
    ''' <summary>
    ''' Unless Option Strict is On, members called on an Object are resolved at run time, so a
    ''' misspelled member or a wrong type fails only when that line runs. Storing a value type here
    ''' boxes it.
    ''' </summary>
    Dim Respuesta As Object

    Dim datFecNac As Date
    Dim datFecIng As Date
    Dim datUltFec As Date
    Dim datInfFec As Date

    Dim decPag As Decimal
    Dim strStaFij As String

    ''' <summary>
    ''' A DataRow field keeps its row, and through the Table property its table, reachable. Reading
    ''' the current values of a row whose RowState is Deleted throws
    ''' DeletedRowInaccessibleException.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    ''' <summary>
    ''' A FileStream holds its file handle until closed or disposed. Closing a BinaryReader built
    ''' over it without the leaveOpen argument also closes the stream, so close the reader once
    ''' rather than both.
    ''' </summary>
    Dim fs As FileStream
    ''' <summary>
    ''' BinaryReader reads numbers in little-endian order, and ReadString expects a 7-bit-encoded
    ''' length prefix before the text. Reading past the end of the stream throws
    ''' EndOfStreamException.
    ''' </summary>
    Dim br As BinaryReader

    Dim strArch As String
    Dim strSueInt As String
    Dim strFecMod As String
    Dim strLinea As String
    Dim strRegPat As String
    Dim strKont As String
    Dim strTxt As String
    Dim strPF As String
    Dim strTipMov As String
    Dim strFolInc As String
    Dim strDiaInc As String

    ''' <summary>
    ''' This field is Nothing until assigned, and the resource behind the stream stays held until
    ''' Close or Dispose is called on it.
    ''' </summary>
    Dim stmRuta As System.IO.Stream

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' Components placed in this container are disposed along with it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Handlers declared with a Handles clause on a WithEvents field are detached from the old
    ''' object and attached to the new one whenever the field is reassigned. Replacing one of these
    ''' controls in code keeps its handlers wired.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Clicks on a ToolBar's buttons arrive as one ButtonClick event on the ToolBar, with e.Button
    ''' identifying which button was clicked; ToolBarButton itself has no Click event.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ToolTip text is attached to each control through SetToolTip, and passing an empty string
    ''' removes it.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text returns an empty string rather than Nothing when the box is empty, so trimming
    ''' or measuring it does not throw.
    ''' </summary>
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGridTableStyle applies only when its MappingName matches the name of the bound table.
    ''' Its column styles show only when their MappingName values match column names in that table.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' CurrentRowIndex gives the selected row's position in the grid's view. After the user sorts
    ''' the grid, that position can differ from the row's index in the underlying table.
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
    ''' A ContextMenu appears on right-click only after it is assigned to a control's ContextMenu
    ''' property, and each MenuItem raises its own Click event.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' SetError shows an icon beside the given control with the message as its tooltip, and calling
    ''' SetError with an empty string clears it.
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
    ''' The ContextMenu Popup event fires just before the menu is shown, so items can be enabled,
    ''' checked or hidden there for the current state.
    ''' </summary>
    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
#End Region


End Class
