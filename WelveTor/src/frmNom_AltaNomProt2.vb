' Declares the controls and the per-instance state of the Windows Forms form frmNom_AltaNomProt2.
' The controls include a toolbar, two DataGrids with custom text-box columns, text boxes, labels,
' context menus and a NumericUpDown, and all of them are built when the constructor calls
' InitializeComponent. The controls are followed by five groups of ADO.NET objects with the
' suffixes Fol, Emp, Con, Cdx and Nom, each with its own SqlConnection, adapter, command, reader,
' dataset and query string, plus scratch strings, decimals, counters and flags. Dispose releases
' the designer's component container and then the base form.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ControlTextBoxDecimal

Partial Public Class frmNom_AltaNomProt2
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' InitializeComponent assigns every WithEvents control field below, so nothing may touch those
    ''' controls before it returns; until then they are Nothing and any access throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, when managed components may still be
        ' released; on the finalizer path it is False and only the base cleanup runs.
        If disposing Then
            ' components stays Nothing when the designer created no component that needs the
            ' container, so the check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's window handle and base resources are
        ' released whatever disposing is.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers declared with Handles clauses attach to these fields
    ''' automatically whenever InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Columns of this custom type are declared in the same way as the standard columns; the grid
    ''' they belong to is decided by the table style InitializeComponent attaches them to.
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
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescNom As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    ''' <summary>
    ''' The text boxes numbered 0 to 3 share their suffixes with the grid columns Con0–Con3 and
    ''' Can0–Can3 and with the fields strCon0–strCon3 and decCan0–decCan3; strCon4 and decCan4 have
    ''' no matching control.
    ''' </summary>
    Friend WithEvents txtCon0 As System.Windows.Forms.TextBox
    Friend WithEvents txtCan0 As System.Windows.Forms.TextBox
    Friend WithEvents txtCon2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCon3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCan2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCan3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCan1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCon1 As System.Windows.Forms.TextBox
    Friend WithEvents label30 As System.Windows.Forms.Label
    Friend WithEvents lblConcepto As System.Windows.Forms.Label
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Emp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomEmp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents mnuConNomPro As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltNomPro As System.Windows.Forms.MenuItem
    Friend WithEvents cmbTab As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnConX As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nudCon As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtCanX As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Can0 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can1 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can2 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can3 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblCla As System.Windows.Forms.Label
    Friend WithEvents lblDep As System.Windows.Forms.Label
    Friend WithEvents lblPue As System.Windows.Forms.Label
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents Cla As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dep As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pue As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Gpo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtConX As System.Windows.Forms.TextBox
    Friend WithEvents Con0 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Con1 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Con2 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Con3 As WelveTor.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' The six context menus cmnuCon, cmnuCon0 to cmnuCon3 and cmnuEmp each have a single menu item
    ''' field of their own.
    ''' </summary>
    Friend WithEvents cmnuCon As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCon As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCon0 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCon0 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCon1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCon1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCon2 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCon2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCon3 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCon3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEmp As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConEmp As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
#End Region

    ''' <summary>
    ''' These fields are created with each form instance, so two open copies of the form never share
    ''' connections, datasets or the report form frmImp.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim frmImp As New frmNom_ImpReportes
    ''' <summary>
    ''' A SqlConnection without MARS allows only one open SqlDataReader at a time, so separate
    ''' connections let readers belonging to different groups stay open together; each still needs a
    ''' connection string before Open.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomFol As New SqlConnection
    Dim cnnBDNomCon As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' Each group follows the same pattern: an adapter to fill the dataset, a command with a reader
    ''' for row-by-row reads, and a string to hold its SQL text.
    ''' </summary>
    Dim dapFol As New SqlDataAdapter
    Dim cmdFol As New SqlCommand
    ''' <summary>
    ''' Reader fields are declared without New and stay Nothing until assigned from ExecuteReader; a
    ''' reader must be closed before its connection runs another command.
    ''' </summary>
    Dim darFol As SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String
    ''' <summary>
    ''' Emp, Con and Cdx also have a DataTable and a DataView, and a DataView can filter and sort a
    ''' table without changing its rows.
    ''' </summary>
    Dim davEmp As New DataView
    Dim dapEmp As New SqlDataAdapter
    Dim dasEmp As New DataSet
    Dim datEmp As New DataTable
    Dim strEmp As String
    Dim cmdEmp As New SqlCommand
    Dim darEmp As SqlDataReader
    Dim davCon As New DataView
    Dim dapCon As New SqlDataAdapter
    Dim dasCon As New DataSet
    Dim datCon As New DataTable
    Dim strCon As String
    Dim cmdCon As New SqlCommand
    Dim darCon As SqlDataReader
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dapNom As New SqlDataAdapter
    Dim cmdNom As New SqlCommand
    Dim darNom As SqlDataReader
    Dim dasNom As New DataSet
    Dim strNom As String
    Dim strDatos As String
    ''' <summary>
    ''' cmdDatos and strDatos have no adapter or reader of their own, unlike the groups above.
    ''' </summary>
    Dim cmdDatos As New SqlCommand
    Dim intMensaje As Integer
    ''' <summary>
    ''' Declared As Object, so Respuesta can hold a value of any type, and member access on it is
    ''' late-bound.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' In VB the number in MsgErr(10) is the upper bound, so the array holds 11 elements, with
    ''' indices 0 to 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim bolError As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolExisteNom As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteEmp As Boolean
    ''' <summary>
    ''' bLoad starts True, while the other Booleans above start False by default.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strTemporal As String
    Dim strClave As String
    Dim strCve As String
    Dim strNomEmp As String
    Dim strConcepto As String
    Dim strUnidad As String
    Dim strCveCon As String
    Dim strCon0 As String
    Dim strCon1 As String
    Dim strCon2 As String
    Dim strCon3 As String
    Dim strCon4 As String
    Dim strConX As String
    Dim strCveCla As String
    Dim strCveDep As String
    Dim strCvePue As String
    Dim strCveGpo As String
    Dim strEmpX As String
    Dim strConEsp As String
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim intCRI As Integer
    Dim intNom As Integer
    ''' <summary>
    ''' Decimal fields start at 0, so any total built from them begins at zero on a new form.
    ''' </summary>
    Dim decCan0 As Decimal
    Dim decCan1 As Decimal
    Dim decCan2 As Decimal
    Dim decCan3 As Decimal
    Dim decCan4 As Decimal
    Dim decDias As Decimal
    Dim decCanx As Decimal
    ''' <summary>
    ''' dr1 and dr2 stay Nothing until a row is assigned to them.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intEmp As Integer
    ''' <summary>
    ''' intMaxOpc is 6, and ctrlMenu(6) has the upper bound 6, giving 7 slots, 0 to 6; a loop from 0
    ''' to intMaxOpc visits each slot once, while a loop from 1 to intMaxOpc skips slot 0.
    ''' </summary>
    Dim intMaxOpc As Integer = 6
    Dim ctrlMenu(6) As System.Windows.Forms.MenuItem

    'Instancia a la clase que aplica seguridad
    Dim claRegSeg As New claseRegistraSeguridad

End Class
