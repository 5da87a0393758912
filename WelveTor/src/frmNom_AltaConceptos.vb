' Declares the instance state of a Windows Forms form in one part of a partial class. The state is
' SqlDataReader fields, most with a String field of matching suffix, plus Boolean flags, Integer
' counters, Decimal values, DataRow references and the designer's controls. No field is given an
' initial value, so Strings and references start as Nothing, Integers and Decimals at zero and
' Booleans at False until some code assigns them. The controls are declared WithEvents, so
' handlers elsewhere in the class can attach to their events with Handles clauses.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

#Region "Conexiones a SQL Server y variables de la clase"

    'Conexiones a SQL Server
    'Cadena de conexion

    'Declara variables de trabajo utilizadas como filtro de datos
    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until it is closed. Each reader field must be
    ''' closed before another command runs on the same connection, unless the connection string
    ''' enables multiple active result sets.
    ''' </summary>
    Dim darCnt As SqlDataReader
    ''' <summary>
    ''' Fields declared with Dim at class level are Private, so these readers and strings can be
    ''' reached only from code in frmNom_AltaConceptos, including its other partial parts.
    ''' </summary>
    Dim strCnt As String

    Dim darTab As SqlDataReader
    Dim strTab As String

    Dim darCon As SqlDataReader
    Dim strCon As String

    Dim strCdx As String
    Dim darCdx As SqlDataReader

    Dim strCdx2 As String
    Dim darCdx2 As SqlDataReader

    Dim strCdx3 As String
    Dim darCdx3 As SqlDataReader

    Dim strCdxTab As String
    Dim darCdxTab As SqlDataReader

    Dim darAlm As SqlDataReader
    Dim strAlm As String

    Dim darOpe As SqlDataReader
    Dim strOpe As String

    Dim darDoc As SqlDataReader
    Dim strDoc As String

    Dim darSat As SqlDataReader
    Dim strSat As String

    'Variables relacionadas al modulo de compras
    Dim darCompras As SqlDataReader
    Dim strCompras As String

    'Variables relacionadas a Tablas
    Dim darCiudades As SqlDataReader
    Dim strCiudades As String
    ''' <summary>
    ''' Unlike the surrounding declarations, strDatos has no SqlDataReader declared beside it.
    ''' </summary>
    Dim strDatos As String

    Dim darIva As SqlDataReader
    Dim strIva As String

    Dim darPorIva As SqlDataReader
    Dim strPorIva As String

    Dim darProveedores As SqlDataReader
    Dim strProveedores As String

    Dim darSel As SqlDataReader
    Dim strSel As String

    Dim darGpo As SqlDataReader
    Dim strGpo As String

    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    Dim darPol As SqlDataReader
    Dim strPol As String

    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    'Variables para el Manejo de Archivos
    'Variables de tipo Bool
    Dim bolExisteDoc, bolNuevoCdx, bolExisteGpo, bolExisteTab As Boolean
    ''' <summary>
    ''' In Visual Basic one As clause applies to every name in the list, so all seven names here are
    ''' Boolean, as are the four and five on the neighbouring lines.
    ''' </summary>
    Dim bolExisteConCdx, bolExisteCon, bolError As Boolean
    Dim bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns, bolExisteCiu As Boolean
    Dim bolClaveCon As Boolean

    ''' <summary>
    ''' Visual Basic checks integer overflow by default, so adding 1 to an Integer holding
    ''' 2,147,483,647 throws OverflowException rather than wrapping to a negative number.
    ''' </summary>
    Dim intMensaje As Integer
    ''' <summary>
    ''' Declared As Object, so any value stored here is boxed if it is a value type, and operations
    ''' on it are resolved at run time rather than checked at compile time.
    ''' </summary>
    Dim Respuesta As Object
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strDtip As String
    Dim strDmod As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String

    'CONJUNTO DE VARIABLES RELACIONADAS CON OPERACIONES MATEMATICAS
    Dim decIva, decPiv, decTca As Decimal 'Iva e Interes de moratorio
    ''' <summary>
    ''' All six names take the Decimal type from the single As clause at the end of the list.
    ''' </summary>
    Dim decCan, decUni, decExt, decTotSub, decTotIva, decTotTot As Decimal 'Cantidades,Importes y Totales de la tabla
    Dim decCto As Decimal
    Dim decLimInf As Decimal
    Dim decLimSup As Decimal
    Dim decFij As Decimal
    Dim decPorc As Decimal
    Dim decFac As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    ''' <summary>
    ''' All three names in this list are String, including strFechaG, despite being declared beside
    ''' Decimal fields.
    ''' </summary>
    Dim strTabIva, strTiv, strFechaG As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal

    ''' <summary>
    ''' These DataRow fields refer to no row until assigned. A DataRow belongs to the DataTable that
    ''' created it, so it must come from that table's NewRow or Rows collection.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    Dim strConcepto As String
    Dim strFol As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strUni As String
    Dim strHab As String
    Dim strSue As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strDuni As String
    Dim strDsue As String
    Dim strDhab As String
    Dim strMod As String
    Dim strCid As String
    Dim strIngVar As String
    Dim strDingVar As String
    ''' <summary>
    ''' Decimal keeps base-10 digits exactly, so adding 0.1 and 0.2 gives exactly 0.3, whereas
    ''' Double would give 0.30000000000000004.
    ''' </summary>
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String
    Dim strVec As String
    Dim strRen As String
    Dim strPtu As String
    Dim strDptu As String
    Dim strDem As String
    Dim strRenX As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean
    Dim strUniC As String
    Dim strSueC As String
    Dim strHabC As String
    Dim strCveC As String
    Dim strTipC As String
    Dim strModC As String
    Dim strPtuC As String
    Dim strIngC As String
    Dim strPosX As String
    Dim strTipX As String
    Dim strEspOpc As String
    Dim strEspSue As String
    Dim strCveSat As String
    Dim decEspPor As Decimal
    Dim decEspFij As Decimal
    Dim intCveSat As Integer
    Dim strFolio As String
    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    Dim intCRI As Integer
    Dim intAut As Integer
    Dim intJ As Integer

#End Region

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A ToolBar raises one ButtonClick event for all of its buttons, and the handler finds which
    ''' one was pressed through e.Button.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' An ErrorProvider shows its icon beside a control only after SetError is called for that
    ''' control with message text.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The DataGrid shows whatever list is set as its DataSource, and the column styles declared
    ''' below decide which of that list's columns appear and how.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A DataGridTableStyle is applied only when its MappingName matches the name of the list bound
    ''' to the grid, for example the TableName of a DataTable.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' A column style shows data only while it is in a table style's GridColumnStyles collection
    ''' and its MappingName names a column of the bound table.
    ''' </summary>
    Friend WithEvents Insumo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoX As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantidadY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtRen As System.Windows.Forms.TextBox
    ''' <summary>
    ''' cmbTab, cmbUni, cmbHab, cmbSue and cmbTip are plain ComboBoxes, and each reports the current
    ''' choice through SelectedIndex, SelectedItem or Text.
    ''' </summary>
    Friend WithEvents cmbTab As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite its txt prefix, txtSub is a Label, so it only displays text and cannot take keyboard
    ''' input.
    ''' </summary>
    Friend WithEvents txtSub As System.Windows.Forms.Label
    Friend WithEvents Ren As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents cmbUni As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHab As System.Windows.Forms.ComboBox
    Friend WithEvents txtDesc As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Concepto As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Uni As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hab As WelveTor.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' txtFac is a plain TextBox, so its Text is a String, and turning it into a Decimal with
    ''' Decimal.Parse follows the current culture's decimal separator, so "1.5" and "1,5" read
    ''' differently by culture.
    ''' </summary>
    Friend WithEvents txtFac As System.Windows.Forms.TextBox
    Friend WithEvents Factor As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbSue As System.Windows.Forms.ComboBox
    Friend WithEvents Sueldo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Buttons with their own field names, such as CrearConceptos and BorrarConceptos, can be told
    ''' apart in the toolbar's ButtonClick handler by comparing e.Button with the field by
    ''' reference.
    ''' </summary>
    Friend WithEvents CrearConceptos As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents BorrarConceptos As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Tipo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label4 As System.Windows.Forms.Label
#End Region

End Class
