' Declares a Windows Forms dialog named frmNom_AltaBancos: its toolbar, labels, text boxes, error
' provider, tooltip and context menu, plus private state for later data work. That state includes
' six separate SQL connections, adapter, command, reader, dataset and query-string groups, and
' many string, flag and counter fields. The constructor builds the controls through
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form.
Option Explicit On

Partial Public Class frmNom_AltaBancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds components that need disposal with the form; Dispose releases it only when it is not
    ''' Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls' events, and Friend
    ''' exposes them to the rest of the assembly.
    ''' </summary>
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ttbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmnCatCen As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConCatCen As System.Windows.Forms.MenuItem
    Friend WithEvents ConsultarCuentas As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtBan As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox

#Region "DECLARACION DE VARIABLES"
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each connection is a distinct object created when the form is constructed; none is given a
    ''' connection string or opened here.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomSat As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDNomTrans As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection


    ''' <summary>
    ''' Each group pairs an adapter, command, reader, dataset and query string. The reader is
    ''' declared without New, so it stays Nothing until a command's ExecuteReader result is
    ''' assigned.
    ''' </summary>
    Dim dapBan As New SqlClient.SqlDataAdapter
    Dim cmdBan As New SqlClient.SqlCommand
    Dim darBan As SqlClient.SqlDataReader
    Dim dasBan As New DataSet
    Dim strBan As String

    Dim dapBanSat As New SqlClient.SqlDataAdapter
    Dim cmdBanSat As New SqlClient.SqlCommand
    Dim darBanSat As SqlClient.SqlDataReader
    Dim dasBanSat As New DataSet
    Dim strBanSat As String


    Dim cmdNomCta As New SqlClient.SqlCommand
    Dim strNomCta As String
    Dim strCtaM123 As String

    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String

    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand

    Dim imgLogo As Image
    Dim bolExisteBan As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteBanSat As Boolean
    Dim strCtaContab As String
    Dim strCtaComp As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strFor As String
    Dim strTipBan As String
    Dim intMensaje As Integer
    Dim intDig As Integer
    Dim intBcoSat As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strMon As String
    ''' <summary>
    ''' A VB upper bound of 10 gives eleven slots, indexed 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    ''' <summary>
    ''' In VB.NET both variables in this declaration are Integer.
    ''' </summary>
    Dim intI, intJ As Integer
    Dim intConsec As Integer
    Dim strDesc As String
    Dim strClave As String
    Dim strLogo As String
    Dim strEmiNom As String
    Dim strConsec As String
    Dim strNalExt As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteNom As Boolean
    Dim biolExisteBanSat As Boolean

    ''' <summary>
    ''' Starts at 8 for every new instance of the form.
    ''' </summary>
    Dim intFolio As Integer = 8

    Dim strCheque As String
    Dim strPF As String
    ''' <summary>
    ''' Each directory string begins with a backslash, so it can be appended directly to a base path
    ''' that has no trailing separator.
    ''' </summary>
    Dim strDirSie As String = "\Soluciones Cumbre"
    Dim strDirNom As String = "\Nomina\Reps"
    Dim strDirLog As String = "\Nomina\Logos"
    Private claRegSeg As New claseRegistraSeguridad

#End Region

    ''' <summary>
    ''' The Friend control fields remain Nothing until InitializeComponent runs, so any code that
    ''' touches controls must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, and the managed container is
        ' left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs on both paths, so its own cleanup is never skipped.
        MyBase.Dispose(disposing)
    End Sub

End Class
