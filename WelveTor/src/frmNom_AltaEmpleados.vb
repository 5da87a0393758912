' Declares the shared state of an employee data-entry form: its designer controls, a set of SQL
' Server connections, one group of ADO.NET objects per queried catalog, and many scalar working
' variables for names, dates, amounts and flags. All fields are private or Friend members of a
' partial class, so every method in every part of the class reads and writes them directly instead
' of passing values as arguments. Controls are declared WithEvents so that methods of the class
' can bind to their events with Handles clauses. Nothing here runs by itself, and each field holds
' its type's default (Nothing, zero, False or Date.MinValue) until code assigns it.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

' Alta de empleados
Partial Public Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control instance to one of these fields moves any
    ''' Handles-based handlers from the old instance to the new one. Friend access lets other types
    ''' in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbEmpImg As System.Windows.Forms.ComboBox
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Several inputs use the custom clase_TextBoxString, clase_TextBoxDecimal and
    ''' clase_TextBoxEntero types rather than a plain TextBox. Code that reads or writes them is
    ''' limited to the members those types expose, and only instances of those types can be assigned
    ''' to these fields.
    ''' </summary>
    Friend WithEvents txtPat As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtMat As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtExt As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtInt As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCta As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents SueInt As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker's Value is always a Date and can never be Nothing. Whether one of these
    ''' dates applies therefore has to come from another control, or from Checked when ShowCheckBox
    ''' is on, not from Value.
    ''' </summary>
    Friend WithEvents dtpFecIng As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFecBaj As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFecMod As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCiuNac As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSueInt As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtSuePer As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents cmbUniBas As System.Windows.Forms.ComboBox
    Friend WithEvents txtCanBas As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents cmbBasSue As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIms As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEmp As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPla As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTra As System.Windows.Forms.ComboBox
    Friend WithEvents lblCiuNac As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkBaj As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Setting picEmp.Image to a new image does not dispose the previous one. An image loaded with
    ''' Image.FromFile also keeps its file locked until that image is disposed.
    ''' </summary>
    Friend WithEvents picEmp As System.Windows.Forms.PictureBox
    Friend WithEvents lblDep As System.Windows.Forms.Label
    Friend WithEvents lblPue As System.Windows.Forms.Label
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    ''' <summary>
    ''' The form mixes the older ContextMenu/MenuItem classes with
    ''' ContextMenuStrip/ToolStripMenuItem, which are declared further down. The two families are
    ''' not interchangeable: a control's ContextMenu property accepts only the first and its
    ''' ContextMenuStrip property only the second.
    ''' </summary>
    Friend WithEvents cmnuEmp As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConEmp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAsigEmp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConCiu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConPue As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCiuNac As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCiuNac As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDep As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' When an ImageList is assigned to a ToolBar, each ToolBarButton.ImageIndex is a position in
    ''' that list. Inserting or reordering images there changes which picture every later button
    ''' shows.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtTelCasoEmerg As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCasoEmerg As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbTipSan As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents cmnuCla As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAltClaCon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltDep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltGpo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConCla As System.Windows.Forms.MenuItem
    Friend WithEvents lblClaCon As System.Windows.Forms.Label
    Friend WithEvents txtClaCon As System.Windows.Forms.TextBox
    Friend WithEvents mnuAltCiu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCiuNac As System.Windows.Forms.MenuItem
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblAnt As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents cmbEntFed As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNomPad As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblEdaPad As System.Windows.Forms.Label
    Friend WithEvents dtpFenMad As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEdaMad As System.Windows.Forms.Label
    Friend WithEvents txtNomMad As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtUmf As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents borAbm As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cmbTur As System.Windows.Forms.ComboBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtClabe As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents cmbCauBaj As System.Windows.Forms.ComboBox
    Friend WithEvents lblCauBaj As System.Windows.Forms.Label
    Friend WithEvents chkNoPtu As System.Windows.Forms.CheckBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents txtComp As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents txtCtaBcoDesp As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblTipReg As System.Windows.Forms.Label
    Friend WithEvents cmsConTipReg As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTipoRegimenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtTipReg As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents txtTipCto As System.Windows.Forms.TextBox
    Friend WithEvents lblTipCto As System.Windows.Forms.Label
    Friend WithEvents cmsTipCto As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarTipoDeContratoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents lblEdo As System.Windows.Forms.Label
    Friend WithEvents cstrNombreEstado As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents cmsConEdo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarEstadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAplPre As System.Windows.Forms.CheckBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents cmbRegFis As System.Windows.Forms.ComboBox
    Friend WithEvents chkNoSub As System.Windows.Forms.CheckBox
    Friend WithEvents dtpFenPad As System.Windows.Forms.DateTimePicker

#Region "Declaraciones"

#Region "Conexiones"

    'Objeto para exhibir logotipo de la Empresa
    Private claExhibeLogo As claseExhibeLogo

    'Conexiones Genericas a las Tablas
    Private cnnBDNom As SqlConnection
    ''' <summary>
    ''' Keeping a separate SqlConnection per catalog lets a SqlDataReader stay open on one
    ''' connection while commands run on another. Without MARS, a connection that has an open reader
    ''' refuses further commands until that reader is closed.
    ''' </summary>
    Private cnnBDNom2 As SqlConnection
    Private cnnBDConIng As SqlConnection
    Private cnnBDTabVacAgu As SqlConnection
    Private cnnBDNomFec As SqlConnection
    Private cnnBDNomEmp As SqlConnection
    Private cnnBDNomClaCon As SqlConnection
    Private cnnBDNomCiu As SqlConnection
    Private cnnBDNomDep As SqlConnection
    Private cnnBDNomEmp2 As SqlConnection
    Private cnnBDNomPue As SqlConnection
    Private cnnBDNomIns As SqlConnection
    Private cnnBDNomCdx As SqlConnection
    Private cnnBDNomUpc As SqlConnection
    Private cnnBDNomGpo As SqlConnection
    Private cnnBDNomSel As SqlConnection
    Private cnnBDNomIva As SqlConnection
    Private cnnBDNomCatSat As SqlConnection

#End Region

#Region "Declaraciones Adapters DataSet Command"

    'Declaraciones
    Private dapEmp As SqlDataAdapter
    ''' <summary>
    ''' Each catalog gets the same kit of objects: SQL text, a command built from it, a reader for
    ''' forward-only passes or an adapter that fills a DataSet, and sometimes a DataView and
    ''' DataTable over the filled rows. Because these are form fields, a reader left open by one
    ''' method keeps its connection busy for whichever method uses that connection next.
    ''' </summary>
    Private darEmp As SqlDataReader
    Private dasEmp As DataSet
    Private cmdEmp As SqlCommand
    Private strEmp As String
    ''' <summary>
    ''' A DataView does not copy rows. Its RowFilter and Sort are applied over the live DataTable,
    ''' so edits to the table show through the view, and filtering the view leaves the table
    ''' unchanged.
    ''' </summary>
    Private davEmp As DataView
    Private datEmp As DataTable

    Private cmdNom As SqlCommand
    Private strNom As String
    Private cmdSum As SqlCommand
    Private strSum As String

    'CatSat
    Private dapCatSat As SqlDataAdapter
    Private cmdCatSat As SqlCommand
    Private darCatSat As SqlDataReader
    Private dasCatSat As DataSet
    Private strCatSat As String

    'Tabla Vacaciones-Aguinaldo
    Private dapTabVacAgu As SqlDataAdapter
    ''' <summary>
    ''' The vacation and bonus table group has its own connection, cnnBDTabVacAgu. Its reader and
    ''' adapter can therefore be used while the employee or other catalog connections are busy.
    ''' </summary>
    Private dasTabVacAgu As DataSet
    Private cmdTabVacAgu As SqlCommand
    Private strTabVacAgu As String
    Private davTabVacAgu As DataView
    Private darTabVacAgu As SqlDataReader
    Private datTabVacAgu As DataTable

    'Ingresos (Condiciones)
    Private dapConIng As SqlDataAdapter
    Private darConIng As SqlDataReader
    Private dasConIng As DataSet
    Private cmdConIng As SqlCommand
    Private strConIng As String
    Private davConIng As DataView
    Private datConIng As DataTable

    'Ciudades
    Private dapCiu As SqlDataAdapter
    Private darCiu As SqlDataReader
    Private dasCiu As DataSet
    Private cmdCiu As SqlCommand
    Private strCiu As String
    Private davCiu As DataView
    Private datCiu As DataTable

    'Tipos de empleados
    Private dapTip As SqlDataAdapter
    ''' <summary>
    ''' Unlike most groups, the employee-type group declares no SqlDataReader field. Any reader used
    ''' for this catalog is not held at form level.
    ''' </summary>
    Private dasTip As DataSet
    Private cmdTip As SqlCommand
    Private strTip As String
    Private davTip As DataView
    Private datTip As DataTable

    'Institucion
    Private dapIns As SqlDataAdapter
    Private cmdIns As SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As DataSet
    Private strIns As String

    'Centro de Costos
    Private dapCdx As SqlDataAdapter
    Private cmdCdx As SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As DataSet
    Private strCdx As String

    'Unidad de Presto
    Private dapUpc As SqlDataAdapter
    Private cmdUpc As SqlCommand
    Private darUpc As SqlDataReader
    Private dasUpc As DataSet
    Private strUpc As String

    'Grupos
    Private dapGpo As SqlDataAdapter
    Private cmdGpo As SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As DataSet
    Private strGpo As String

    'Departamentos
    Private dapDep As SqlDataAdapter
    Private cmdDep As SqlCommand
    Private darDep As SqlDataReader
    Private dasDep As DataSet
    Private strDep As String

    'Clasificacion Contable
    Private dapClaCon As SqlDataAdapter
    Private cmdClaCon As SqlCommand
    Private darClaCon As SqlDataReader
    Private dasClaCon As DataSet
    Private strClaCon As String

    'Puestos
    Private dapPue As SqlDataAdapter
    Private cmdPue As SqlCommand
    Private darPue As SqlDataReader
    Private dasPue As DataSet
    Private strPue As String

    'IVA
    Private dapIva As SqlDataAdapter
    Private cmdIva As SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As DataSet
    Private strIva As String

    'Seleccion
    Private dapSel As SqlDataAdapter
    Private cmdSel As SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As DataSet
    Private datSel As DataTable
    Private davSel As DataView
    Private strSel As String

    'Seguros IMSS
    Private dapIms As SqlDataAdapter
    Private cmdIms As SqlCommand
    Private darIms As SqlDataReader
    Private dasIms As DataSet
    Private strIms As String

    ' Sentencia para consultar a los catalogos
    Private strDatos As String
    Private cmdDatos As SqlCommand

    'Cve y Desc  DBGrid
    Private dr1, dr2, dr3 As DataRow

#End Region

#Region "Declaraciones Generales"

    'Variables Generales
    Private imgImagen As System.Drawing.Image
    Private byteImagen As Byte
    ''' <summary>
    ''' Boolean fields start False and keep whatever value they were last given for the life of the
    ''' form. A flag set by one lookup stays set until code assigns it again.
    ''' </summary>
    Private bolExisteIns As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteIva As Boolean
    Private bolExisteUpc As Boolean
    Private bolExisteEmp As Boolean
    Private bolExistePue As Boolean
    Private bolExisteDep As Boolean
    Private bolExisteCiu As Boolean
    Private intMensaje As Int32
    Private Respuesta As Object
    Private bolError As Boolean
    Private bolExisteClaCon As Boolean
    Private bolExisteCatSat As Boolean
    Private strTemporal As String
    Private strClave As String
    Private strFechaG As String
    ''' <summary>
    ''' MsgErr is declared without bounds, so it is Nothing until it is ReDim'd or assigned.
    ''' Indexing it before then throws NullReferenceException.
    ''' </summary>
    Private MsgErr() As String
    Private intI, intJ, intKont As Integer
    Private strPF As String
    Private strImg As String
    Private strJ As String
    Private strCveCiu As String
    Private strNomCiu As String
    Private strNomEdo As String
    Private strEmpImg As String
    Private strCmbTra, strCmbPla, strCmbTip As String
    Private strCmbTur As String
    Private strCmbEmp, strCmbIms, strCmbSex, strCmbEci, strCmbUni, strCmbBas As String
    Private strStaBaj, strEmpImgAnt, strCmbTipSan As String
    Private strFecNacG, strFecIngG, strFecBajG, strFecModG, strFecActG, strPsw As String
    Private strUniBas As String
    Private strFenPad, strFenMad As String
    Private strEntFed As String
    ''' <summary>
    ''' Decimal fields start at 0 and do exact base-10 arithmetic, so 0.1D + 0.2D equals 0.3D
    ''' exactly. Dividing a Decimal by one of these fields while it is still 0 throws
    ''' DivideByZeroException, whereas Double division would yield Infinity.
    ''' </summary>
    Private decPco, decPan, decFco, decMin, decMax, decCanBas As Decimal
    Private decSueDia, decSueInt, decPreVta, decPreRev, decPreEsp As Decimal
    Private decPorVta, decPorRev, decPorEsp, decPcd0 As Decimal
    Private decPvd1, decPvd2, decPvd3, decPv4, decPv5 As Decimal
    ''' <summary>
    ''' Date fields default to Date.MinValue, not Nothing. A comparison such as datFecBajAnt &gt;
    ''' datFecIngAnt is still valid on unassigned values, and it is simply False while both are at
    ''' the default.
    ''' </summary>
    Private datFecAltAnt, datFecBajAnt, datFecModAnt, datFecIngAnt As Date
    Private datUltFecNom, datUltFecAbm As Date
    Private strStaBajAnt, strPueAnt, strUniBasPue As String
    Private decSueDiaAnt, decSueIntAnt, decSuePue, decCanBasPue As Decimal
    Private decPes As Decimal

    'Controles Arreglos
    Private ctrlSel() As CheckBox

    Private intMax As Integer
    Private strMax As String

    'Declaraciones para ejecutables
    Private proProc As Process
    Private strInsA, strTablaIva As String

    'Variables para menú
    Private intAut As Integer
    Private intMaxOpc As Integer
    ''' <summary>
    ''' VB array bounds are upper indices, not counts: ReDim ctrlMenu(4) creates five MenuItem
    ''' slots, 0 through 4. Each slot remains Nothing until a MenuItem is assigned to it.
    ''' </summary>
    Private ctrlMenu() As MenuItem
    Private claRegSeg As claseRegistraSeguridad
    Private strTip2 As String
    Private strTipDat As String

    ' Manejo de Documentos de Empleados
    Private RegCarpeta As CARPETA
    Private strPathDocs As String
    Private intSel As Integer
    Private strLinea As String
    Private strNomCom As String
    Private datFec1 As Date
    Private datFec2 As Date
    Private datFecIng As Date
    Private decAguBim As Decimal
    Private decIngBimNet As Decimal
    Private decIngBimVar As Decimal
    Private decIngBimTot As Decimal
    Private decIngTem As Decimal
    Private decDiasVac As Decimal
    Private decIngGravAnt As Decimal
    Private decSueDiaVar As Decimal
    Private decSueIntBim As Decimal
    Private decTem, decVacBim, decPriVac, decDiasAgu, decComp As Decimal
    ''' <summary>
    ''' Integer fields hold values from -2,147,483,648 to 2,147,483,647. With VB's default overflow
    ''' checking, arithmetic that goes past that range throws OverflowException instead of wrapping
    ''' around.
    ''' </summary>
    Private intDias, intAnos, intAnosAnt, intMesAnt, intMeses As Integer
    Private intPos, intCatSat As Integer
    ''' <summary>
    ''' String fields start as Nothing. VB's = operator and Len treat Nothing like an empty string,
    ''' but calling an instance method such as Trim on a field that is still Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Private strBim, strPos, strVar, strNomC, strAnos As String
    Private strPat, strMat, strRegConTra, strNoPtu As String
    Private strCveSat, strDesSat, strCveTipReg, strDesTipReg As String
    Private strTipCto, strSatEntFed, strVecEmp, strRegFis As String
    Private bolTipCto As Boolean

#End Region

#End Region

End Class
