' Declares the controls and class-level state of a Windows Forms window built around a DataGrid
' whose columns are styled one by one, with input text boxes, a toolbar, a context menu and an
' error provider. Working state is kept in private fields rather than locals: SQL text strings
' each paired with a SqlDataReader of matching suffix, filter strings, counters, Decimal amounts,
' dates, three DataRow slots and file streams. These fields live as long as the form, so any
' member that reads one sees whatever an earlier member left there; reset or overwrite a field
' before relying on it. As a partial class, these members merge with any other partial declaration
' of frmNom_ConsultarModSal into a single type.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Color
Imports Microsoft.VisualBasic

Partial Public Class frmNom_ConsultarModSal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with a Handles clause, and Friend
    ''' makes each control reachable from any code in the same assembly.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A legacy ToolBar raises ButtonClick on the toolbar itself and passes the pressed
    ''' ToolBarButton in the event arguments, so a handler tells the buttons apart by comparing that
    ''' argument with the button fields declared here.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGrid applies a table style only when its MappingName matches the name of the bound
    ''' table, and each column style inside it is matched to a column by its own MappingName;
    ''' renaming a query column without updating the matching style hides that column.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Every grid column field below uses the project's DataGridTextBoxColumnNoActiveCell type
    ''' rather than the standard DataGridTextBoxColumn.
    ''' </summary>
    Friend WithEvents Clave As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As WelveTor.DataGridTextBoxColumnNoActiveCell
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
    Friend WithEvents ClaveN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecMod As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' An ErrorProvider shows its icon beside a control after SetError is called with a non-empty
    ''' message, and calling SetError with an empty string removes it.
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
    ''' Each String and SqlDataReader pair with the same suffix holds query text and its reader. A
    ''' reader keeps its connection busy until it is closed, and a SqlConnection allows only one
    ''' open reader unless multiple active result sets are enabled, so close a reader before reusing
    ''' its field or running another command on that connection.
    ''' </summary>
    Dim strNom As String
    Dim darNom As SqlDataReader
    Dim strTabVacAgu As String
    Dim darTabVacAgu As SqlDataReader
    Dim darConIng As SqlDataReader
    Dim strConIng As String
    Dim strAcu As String
    Dim darAcu As SqlDataReader
    Dim strEmp As String
    Dim darEmp As SqlDataReader
    Dim strInc As String
    Dim darInc As SqlDataReader
    Dim darCdx2 As SqlDataReader
    Dim strCdx2 As String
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
    Dim darAbm As SqlDataReader
    Dim strAbm As String
    Dim darCon As SqlDataReader
    Dim strCon As String
    Dim darClaCon As SqlDataReader
    Dim strClaCon As String
    Dim strCdx As String
    Dim strSum As String
    ''' <summary>
    ''' In a comma list followed by a single As clause, every name takes that type, so strDatos and
    ''' strIncFolio are both String.
    ''' </summary>
    Dim strDatos, strIncFolio As String
    Dim strFolio As String

    Dim strFiltro As String

    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, so code that calls methods on one
    ''' before assigning it fails with a null reference.
    ''' </summary>
    Dim strFilNombre, strClave, strNomCom, strCveCiu, strCvePue, strCveDep, strCveGpo As String
    Dim strTem, strFilSolo As String

    Dim strTra, strPla, strTip, strTur, strSex, strEci, strUni, strBas, strNomCiu, strNomEdo, strCiuEdo, strCiuEdoNac As String
    Dim strNomImg, strMsg, strTipSan, strFilCauBaj As String

    ''' <summary>
    ''' Integer fields start at zero and keep their value between calls, so a counter used as a loop
    ''' index or accumulator must be reset by each routine that relies on it.
    ''' </summary>
    Dim intI, intEdad, intAntig, intIngr, intEgre, intFolio, intJ, intMax, intPos, intCon As Integer

    Dim bolExisteCiu, bolExisteEmp, bolExisteDep As Boolean
    Dim bolExistePue, bolExisteCla, bolExisteGpo As Boolean
    Dim bolExisteFolNom, bolExisteCon, bolExisteClaCon, bolExisteReg, bolUltFec, bolExisteAbm As Boolean

    Dim strRfc, strPat, strMat, strDom, strExt, strInt, strEmp2, strCol, strCp, strEmpImg, strTel, strEma As String
    Dim strIms, strNomCla, strCur, strNomPue, strNomDep, strNomGpo, strCiuNac, strCta, strEdad, strFecIng, strNomc As String
    Dim strUnid, strConI, strConE, strNconI, strNconE, strUnidI, strUnidE, strFilCla, strFilDep, strFilPue, strFilNom As String
    Dim strFilTip, strFilGpo, strPreAho As String

    ''' <summary>
    ''' Decimal keeps base-10 fractions exact: 0.1 + 0.2 gives exactly 0.3, whereas Double gives
    ''' 0.30000000000000004, so sums of these fields do not drift.
    ''' </summary>
    Dim decCanI, decUniI, decExtI, decSueDia, decSueInt, decSub, decTot, decCanE, decUniE, decExtE, decTotIng As Decimal
    Dim decTotDed, decOrdSep, decIngGra, decIngExe, decSubEmp, decTem, decIspt, decImss, decOrd, decSep As Decimal
    Dim decIngGrav, decIngGravAnt As Decimal
    Dim strFechaG As String

    Dim strCveFol, strFol, strNum, strCveEmp, strDes, strFilFecha, strCveCon As String
    Dim strBim, strIms1, strIms2, strFec1, strFec2, strDesCon, strVecCon, strPos, strVar, strAnos, strMeses, strFecModG, strFecActG As String

    Dim decIngBimTot, decIngBimNet, decIngBimVar, decSueDiaVar, decSueIntBim, decDiasVac, decDiasAgu, decPriVac, decVacBim, decAguBim As Decimal
    Dim intMeses, intAnos, intDias, intAnosAnt, intMesAnt, intDiasVac, intDiasAgu, IntDiaFeb As Integer
    Dim intMes As Integer
    ''' <summary>
    ''' Unassigned Date fields hold the default value of Date, so comparing or subtracting them
    ''' before assignment yields that minimum value rather than an error.
    ''' </summary>
    Dim datFec1, datFec2, datFecMod, datFecha, datFecBaj As Date
    Dim decImp, decIngTem, decDiasBas, decSuePer, decSueHor, decHrs As Decimal
    Dim strCmbBas, strStaBaj, strCauBaj As String

    Dim strInfNum, strInfFec, strInfTip, strInfDsc, strArch2, strTemp, strFilFec, strMes As String
    Dim strTipInc, strSta As String
    Dim decInfDsc As Decimal

    ''' <summary>
    ''' Declared with no As clause, Respuesta is typed Object and can hold any value, such as a
    ''' dialog result.
    ''' </summary>
    Dim Respuesta
    Dim datFecNac, datFecIng, datUltFec, datInfFec, datFecInc As Date
    Dim decPag As Decimal
    Dim strStaFij As String
    ''' <summary>
    ''' A DataRow field refers to a row inside its table, so changes made through dr1, dr2 or dr3
    ''' change that table's data.
    ''' </summary>
    Dim dr1, dr2, dr3 As DataRow

    ''' <summary>
    ''' FileStream and BinaryReader are both disposable, and while open they hold the file handle,
    ''' so both must be closed when reading ends.
    ''' </summary>
    Dim fs As FileStream
    Dim br As BinaryReader

    Dim strArch, strSueInt, strFecMod As String
    Dim strLinea, strRegPat, strKont, strTxt, strPF, strFecInc, strTipMov, strFolInc As String
    Dim strDiaInc, strUniBas, strCveInc, strClaIms, strFilSta, strLinea2, strFecIng2 As String

    ''' <summary>
    ''' Declared as the abstract Stream type, stmRuta can hold a file, memory or any other stream.
    ''' </summary>
    Dim stmRuta As Stream
End Class
