' Declares the state of a Windows Forms window: a toolbar with buttons, a name text box, a logo
' picture box, three check boxes with labels, a context menu, and a DataGrid whose table style
' carries many text columns. Below that sit paired SQL command strings and SqlDataReader fields,
' plus a large set of String, Decimal, Integer, Boolean, DateTime, DataRow and file fields. These
' are class-level, so every method of the class reads and writes the same copies, and values
' persist between calls until something assigns them. With Option Strict Off, narrowing
' conversions compile without explicit casts and untyped declarations become late-bound Object.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

Partial Public Class frmNom_ConsultarNomCdx
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses;
    ''' reassigning such a field moves the handlers to the new instance.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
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
    ''' Only this one table style is declared, so every DataGridTextBoxColumnNoActiveCell column
    ''' field below belongs to the column set available to it.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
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
    Friend WithEvents chkRepCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepImg As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' These names with an N suffix form a second set of column fields, separate from the Clave,
    ''' Rfc, Nombre and similar columns declared above.
    ''' </summary>
    Friend WithEvents ClaveN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImssN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PuestoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DeptoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GrupoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNacN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdadN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiudEdoNacN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SexoN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCivN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIngN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AntiguedadN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaCon As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkRepCla As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The context menu and its single menu item are declared together; the item is reachable only
    ''' through the menu's MenuItems collection once it is added there.
    ''' </summary>
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Each query string is paired with a reader; ADO.NET permits one open SqlDataReader per
    ''' SqlConnection unless Multiple Active Result Sets is enabled, so readers sharing a connection
    ''' must each be closed before the next opens.
    ''' </summary>
    Dim strNom As String
    Dim darNom As SqlDataReader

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

    Dim strTim As String
    Dim darTim As SqlDataReader

    Dim strDep As String
    Dim darDep As SqlDataReader

    Dim strGpo As String
    Dim darGpo As SqlDataReader

    Dim darCiu As SqlDataReader
    Dim strCiu As String

    Dim darCon As SqlDataReader
    Dim strCon As String

    Dim strCdx As String
    Dim strSum As String
    Dim strDatos As String
    Dim strIncFolio As String

    Dim strFolio As String

    ''' <summary>
    ''' In VB.NET a trailing As applies to every name in the list, so all eight are String; like
    ''' every String field here they start as Nothing, not an empty string.
    ''' </summary>
    Dim strFiltro, strFilNombre, strClave, strNomCom, strCveCiu, strCvePue, strCveDep, strCveGpo As String
    Dim strTem, strTra, strPla, strTip, strTur, strSex, strEci, strUni, strBas, strNomCiu, strNomEdo, strCiuEdo, strCiuEdoNac, strNomImg, strMsg, strTipSan As String
    ''' <summary>
    ''' Decimal fields start at 0 and, being class-level, keep their last value rather than
    ''' resetting on each use.
    ''' </summary>
    Dim decImp As Decimal, decSuePer As Decimal
    ''' <summary>
    ''' Integer arithmetic on these raises OverflowException past 2,147,483,647 under the default
    ''' checked setting; all fourteen names are Integer.
    ''' </summary>
    Dim intI, intK, intD, intNum, intEdad, intAntig, intIngr, intEgre, intFolio, intMax, intSub, intJ, intDep, intSel As Integer
    ''' <summary>
    ''' Boolean fields start False and stay at whatever was last assigned, so a True left over from
    ''' an earlier lookup persists until it is reassigned.
    ''' </summary>
    Dim bolExisteCiu, bolExisteEmp, bolExisteDep, bolExistePue, bolExisteCla, bolExisteGpo, bolExisteFolNom, bolExisteTim, bolExisteCon As Boolean
    Dim bolRes As Boolean
    Dim strRfc, strPat, strMat, strDom, strExt, strInt, strEmp2, strCol, strCp, strEmpImg, strTel, strEma, strIms, strNomCla, strCur As String
    Dim strNomPue, strNomDep, strNomGpo, strCiuNac, strCta, strEdad, strFecIng, strK, strNomc, strUnid, strConI, strConE, strNconI, strNconE, strUnidI, strUnidE As String
    Dim strFilCla, strFilDep, strFilPue, strFilNom, strFilTip, strFilGpo, strPreAho, strFilTipRep, strFilEmp As String

    ''' <summary>
    ''' All eighteen names share the Decimal type from the single trailing As and begin at 0.
    ''' </summary>
    Dim decCanI, decUniI, decExtI, decSueDia, decSueInt, decSubI, decSubE, decSub, decCanE, decUniE, decExtE, decTotIng, decTotDed, decSubEmp, DecTotal, decExtIng, decExtEgr, decExeI As Decimal
    Dim strFechaG, strCveFol, strFol, strNum, strCveEmp, strDes, strCveCon, strDesCon, strConX, strMsgAnt, strCmbBas As String
    ''' <summary>
    ''' With no As clause and Option Strict Off, this is an Object, so any value can be stored and
    ''' member calls on it are resolved at run time.
    ''' </summary>
    Dim Respuesta
    ''' <summary>
    ''' Unassigned DateTime fields hold DateTime.MinValue, midnight on 1 January of year 1, instead
    ''' of Nothing.
    ''' </summary>
    Dim datFecNac, datFecIng As DateTime
    ''' <summary>
    ''' Both names are DataRow and start as Nothing until a row is assigned.
    ''' </summary>
    Dim dr1, dr2 As DataRow
    ''' <summary>
    ''' A FileStream held in a field keeps its file handle open beyond any single method until Close
    ''' or Dispose is called on it.
    ''' </summary>
    Dim fs As FileStream
    ''' <summary>
    ''' Closing a BinaryReader also closes the stream it wraps by default, so closing br can release
    ''' fs as well.
    ''' </summary>
    Dim br As BinaryReader

    Dim strFolNom As String

    Dim strUuid As String
    Dim strFecUuid As String
End Class
