Partial Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

    Public Sub New()
        claExhibeLogo = New claseExhibeLogo()
        cnnBDNom = New System.Data.SqlClient.SqlConnection()
        cnnBDNom2 = New System.Data.SqlClient.SqlConnection()
        cnnBDConIng = New System.Data.SqlClient.SqlConnection()
        cnnBDTabVacAgu = New System.Data.SqlClient.SqlConnection()
        cnnBDNomFec = New System.Data.SqlClient.SqlConnection()
        cnnBDNomEmp = New System.Data.SqlClient.SqlConnection()
        cnnBDNomClaCon = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCiu = New System.Data.SqlClient.SqlConnection()
        cnnBDNomDep = New System.Data.SqlClient.SqlConnection()
        cnnBDNomEmp2 = New System.Data.SqlClient.SqlConnection()
        cnnBDNomPue = New System.Data.SqlClient.SqlConnection()
        cnnBDNomIns = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCdx = New System.Data.SqlClient.SqlConnection()
        cnnBDNomUpc = New System.Data.SqlClient.SqlConnection()
        cnnBDNomGpo = New System.Data.SqlClient.SqlConnection()
        cnnBDNomSel = New System.Data.SqlClient.SqlConnection()
        cnnBDNomIva = New System.Data.SqlClient.SqlConnection()
        cnnBDNomCatSat = New System.Data.SqlClient.SqlConnection()
        dapEmp = New System.Data.SqlClient.SqlDataAdapter()
        dasEmp = New System.Data.DataSet()
        cmdEmp = New System.Data.SqlClient.SqlCommand()
        davEmp = New System.Data.DataView()
        datEmp = New System.Data.DataTable()
        cmdNom = New System.Data.SqlClient.SqlCommand()
        cmdSum = New System.Data.SqlClient.SqlCommand()
        dapCatSat = New System.Data.SqlClient.SqlDataAdapter()
        cmdCatSat = New System.Data.SqlClient.SqlCommand()
        dasCatSat = New System.Data.DataSet()
        dapTabVacAgu = New System.Data.SqlClient.SqlDataAdapter()
        dasTabVacAgu = New System.Data.DataSet()
        cmdTabVacAgu = New System.Data.SqlClient.SqlCommand()
        davTabVacAgu = New System.Data.DataView()
        datTabVacAgu = New System.Data.DataTable()
        dapConIng = New System.Data.SqlClient.SqlDataAdapter()
        dasConIng = New System.Data.DataSet()
        cmdConIng = New System.Data.SqlClient.SqlCommand()
        davConIng = New System.Data.DataView()
        datConIng = New System.Data.DataTable()
        dapCiu = New System.Data.SqlClient.SqlDataAdapter()
        dasCiu = New System.Data.DataSet()
        cmdCiu = New System.Data.SqlClient.SqlCommand()
        davCiu = New System.Data.DataView()
        datCiu = New System.Data.DataTable()
        dapTip = New System.Data.SqlClient.SqlDataAdapter()
        dasTip = New System.Data.DataSet()
        cmdTip = New System.Data.SqlClient.SqlCommand()
        davTip = New System.Data.DataView()
        datTip = New System.Data.DataTable()
        dapIns = New System.Data.SqlClient.SqlDataAdapter()
        cmdIns = New System.Data.SqlClient.SqlCommand()
        dasIns = New System.Data.DataSet()
        dapCdx = New System.Data.SqlClient.SqlDataAdapter()
        cmdCdx = New System.Data.SqlClient.SqlCommand()
        dasCdx = New System.Data.DataSet()
        dapUpc = New System.Data.SqlClient.SqlDataAdapter()
        cmdUpc = New System.Data.SqlClient.SqlCommand()
        dasUpc = New System.Data.DataSet()
        dapGpo = New System.Data.SqlClient.SqlDataAdapter()
        cmdGpo = New System.Data.SqlClient.SqlCommand()
        dasGpo = New System.Data.DataSet()
        dapDep = New System.Data.SqlClient.SqlDataAdapter()
        cmdDep = New System.Data.SqlClient.SqlCommand()
        dasDep = New System.Data.DataSet()
        dapClaCon = New System.Data.SqlClient.SqlDataAdapter()
        cmdClaCon = New System.Data.SqlClient.SqlCommand()
        dasClaCon = New System.Data.DataSet()
        dapPue = New System.Data.SqlClient.SqlDataAdapter()
        cmdPue = New System.Data.SqlClient.SqlCommand()
        dasPue = New System.Data.DataSet()
        dapIva = New System.Data.SqlClient.SqlDataAdapter()
        cmdIva = New System.Data.SqlClient.SqlCommand()
        dasIva = New System.Data.DataSet()
        dapSel = New System.Data.SqlClient.SqlDataAdapter()
        cmdSel = New System.Data.SqlClient.SqlCommand()
        dasSel = New System.Data.DataSet()
        datSel = New System.Data.DataTable()
        davSel = New System.Data.DataView()
        dapIms = New System.Data.SqlClient.SqlDataAdapter()
        cmdIms = New System.Data.SqlClient.SqlCommand()
        dasIms = New System.Data.DataSet()
        cmdDatos = New System.Data.SqlClient.SqlCommand()
        MsgErr = New String(10) {}
        decPes = 0D
        ctrlSel = New System.Windows.Forms.CheckBox(10) {}
        intMax = 10
        strMax = "010"
        proProc = New System.Diagnostics.Process()
        intMaxOpc = 2
        ctrlMenu = New System.Windows.Forms.MenuItem(2) {}
        claRegSeg = New claseRegistraSeguridad()
        strTip2 = "Tip.Dat"
        strTipDat = "02"
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs"
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Cve As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents LimpiarImagen As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Fotos As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents xCve As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xDesc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn1 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn2 As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtDom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCol As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCiu As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents txtCp As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtRfc As ControlTextBoxStringNup.clase_TextBoxStringNup
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTel As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEma As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtCur As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblEdad As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSex As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEdoCiv As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCiu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuPue As System.Windows.Forms.ContextMenu
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents txtIms As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents dtpFecNac As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
End Class
