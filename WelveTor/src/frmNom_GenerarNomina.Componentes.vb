Imports VB = Microsoft.VisualBasic
Imports Label = System.Windows.Forms.Label
Imports TextBox = System.Windows.Forms.TextBox

Imports System.Windows.Forms.Control
Partial Public Class frmNom_GenerarNomina
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_GenerarNomina))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Insertar = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.Generar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.Exhibir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.CrearArch = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.Timbrar = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkPolRes = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkPol = New System.Windows.Forms.CheckBox()
        Me.txtPue = New System.Windows.Forms.TextBox()
        Me.cmnuPue = New System.Windows.Forms.ContextMenu()
        Me.mnuConPue = New System.Windows.Forms.MenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDep = New System.Windows.Forms.TextBox()
        Me.cmnuDep = New System.Windows.Forms.ContextMenu()
        Me.mnuConDep = New System.Windows.Forms.MenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCla = New System.Windows.Forms.TextBox()
        Me.cmnuCla = New System.Windows.Forms.ContextMenu()
        Me.mnuConCla = New System.Windows.Forms.MenuItem()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbNom = New System.Windows.Forms.ComboBox()
        Me.lblDescNom = New System.Windows.Forms.Label()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu()
        Me.mnuConNom = New System.Windows.Forms.MenuItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu()
        Me.mnuConGpo = New System.Windows.Forms.MenuItem()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.lblReg2 = New System.Windows.Forms.Label()
        Me.lblHaber = New System.Windows.Forms.Label()
        Me.lblDebe = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtpFec = New System.Windows.Forms.DateTimePicker()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.lblArch = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtArch = New System.Windows.Forms.TextBox()
        Me.lblBan = New System.Windows.Forms.Label()
        Me.lblNomBan = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.picBanamex = New System.Windows.Forms.PictureBox()
        Me.picBancomer = New System.Windows.Forms.PictureBox()
        Me.picBanorte = New System.Windows.Forms.PictureBox()
        Me.picHsbc = New System.Windows.Forms.PictureBox()
        Me.picSantander = New System.Windows.Forms.PictureBox()
        Me.picScotiabank = New System.Windows.Forms.PictureBox()
        Me.picBanregio = New System.Windows.Forms.PictureBox()
        Me.picBajio = New System.Windows.Forms.PictureBox()
        Me.grdCdx2 = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.Cuenta = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Descripcion = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Concepto = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Debe = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.Haber = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.cmbMetPag = New System.Windows.Forms.ComboBox()
        Me.cmbForPag = New System.Windows.Forms.ComboBox()
        Me.lblDemo = New System.Windows.Forms.Label()
        Me.cmbCondPago = New System.Windows.Forms.ComboBox()
        Me.cmbPla = New System.Windows.Forms.ComboBox()
        Me.cmbTur = New System.Windows.Forms.ComboBox()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.btnTim = New System.Windows.Forms.Button()
        Me.cmbUsoCfdi = New System.Windows.Forms.ComboBox()
        Me.cmbRegFis = New System.Windows.Forms.ComboBox()
        Me.picAfirme = New System.Windows.Forms.PictureBox()
        Me.cmsBmr = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.valBmr = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnvBmr = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsBte = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.valBte = New System.Windows.Forms.ToolStripMenuItem()
        Me.envBte = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsHsb = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.valHsb = New System.Windows.Forms.ToolStripMenuItem()
        Me.envhsb = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSan = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.valSan = New System.Windows.Forms.ToolStripMenuItem()
        Me.envSan = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsSco = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.valSco = New System.Windows.Forms.ToolStripMenuItem()
        Me.envSco = New System.Windows.Forms.ToolStripMenuItem()
        Me.smsReg = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.valreg = New System.Windows.Forms.ToolStripMenuItem()
        Me.envReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsBaj = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.valBaj = New System.Windows.Forms.ToolStripMenuItem()
        Me.envBaj = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsBmx = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ValBmx = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnvBmx = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdEmp = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.ClaveN = New DataGridTextBoxColumnNoActiveCell()
        Me.CtaBan = New DataGridTextBoxColumnNoActiveCell()
        Me.RfcN = New DataGridTextBoxColumnNoActiveCell()
        Me.NombreN = New DataGridTextBoxColumnNoActiveCell()
        Me.ImssN = New DataGridTextBoxColumnNoActiveCell()
        Me.CurpN = New DataGridTextBoxColumnNoActiveCell()
        Me.ClaCon = New DataGridTextBoxColumnNoActiveCell()
        Me.DeptoN = New DataGridTextBoxColumnNoActiveCell()
        Me.PuestoN = New DataGridTextBoxColumnNoActiveCell()
        Me.GrupoN = New DataGridTextBoxColumnNoActiveCell()
        Me.FecNacN = New DataGridTextBoxColumnNoActiveCell()
        Me.EdadN = New DataGridTextBoxColumnNoActiveCell()
        Me.CiudEdoNacN = New DataGridTextBoxColumnNoActiveCell()
        Me.SexoN = New DataGridTextBoxColumnNoActiveCell()
        Me.EdoCivN = New DataGridTextBoxColumnNoActiveCell()
        Me.FecIngN = New DataGridTextBoxColumnNoActiveCell()
        Me.AntiguedadN = New DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.fraPoliza = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.fraPoliza2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.grdCxp = New System.Windows.Forms.DataGrid()
        Me.grdIng = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle4 = New System.Windows.Forms.DataGridTableStyle()
        Me.grdEgr = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle5 = New System.Windows.Forms.DataGridTableStyle()
        Me.Haber2 = New DataGridTextBoxColumnNoActiveCell()
        Me.Debe2 = New DataGridTextBoxColumnNoActiveCell()
        Me.Concepto2 = New DataGridTextBoxColumnNoActiveCell()
        Me.Descripcon2 = New DataGridTextBoxColumnNoActiveCell()
        Me.Cuenta2 = New DataGridTextBoxColumnNoActiveCell()
        CType(Me.picBanamex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBancomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBanorte, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHsbc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSantander, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScotiabank, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBanregio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBajio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAfirme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsBmr.SuspendLayout()
        Me.cmsBte.SuspendLayout()
        Me.cmsHsb.SuspendLayout()
        Me.cmsSan.SuspendLayout()
        Me.cmsSco.SuspendLayout()
        Me.smsReg.SuspendLayout()
        Me.cmsBaj.SuspendLayout()
        Me.cmsBmx.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.fraPoliza.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.fraPoliza2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdCxp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIng, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEgr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.Generar, Me.ToolBarButton6, Me.Exhibir, Me.ToolBarButton7, Me.CrearArch, Me.ToolBarButton8, Me.Timbrar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(918, 28)
        Me.tbaPrincipal.TabIndex = 64
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe Todo"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Insertar
        '
        Me.Insertar.ImageIndex = 2
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Insertar"
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir prenómina"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Generar
        '
        Me.Generar.ImageIndex = 4
        Me.Generar.Name = "Generar"
        Me.Generar.ToolTipText = "Generar Nómina"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Exhibir
        '
        Me.Exhibir.ImageIndex = 16
        Me.Exhibir.Name = "Exhibir"
        Me.Exhibir.ToolTipText = "Exibir archivo tef a enviar al banco"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CrearArch
        '
        Me.CrearArch.ImageIndex = 5
        Me.CrearArch.Name = "CrearArch"
        Me.CrearArch.ToolTipText = "Crear archivo transferencia"
        Me.CrearArch.Visible = False
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Timbrar
        '
        Me.Timbrar.ImageIndex = 18
        Me.Timbrar.Name = "Timbrar"
        Me.Timbrar.ToolTipText = "Timbrar recibos de nómina"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "Banamex.jpg")
        Me.imlToolBar.Images.SetKeyName(7, "BancoAzteca.jpg")
        Me.imlToolBar.Images.SetKeyName(8, "BancoDelBajio.jpg")
        Me.imlToolBar.Images.SetKeyName(9, "Bancomer.jpg")
        Me.imlToolBar.Images.SetKeyName(10, "BankOfAmerica.jpg")
        Me.imlToolBar.Images.SetKeyName(11, "Banorte.jpg")
        Me.imlToolBar.Images.SetKeyName(12, "BanRegio.jpg")
        Me.imlToolBar.Images.SetKeyName(13, "Hsbc.jpg")
        Me.imlToolBar.Images.SetKeyName(14, "Santander.jpg")
        Me.imlToolBar.Images.SetKeyName(15, "Scotiabank.jpg")
        Me.imlToolBar.Images.SetKeyName(16, "Mapif2l.ico")
        Me.imlToolBar.Images.SetKeyName(17, "print.gif")
        Me.imlToolBar.Images.SetKeyName(18, "Cfdi.jpg")
        Me.imlToolBar.Images.SetKeyName(19, "Cfdi.png")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(200, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "A"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Reporte de aplicación contable")
        '
        'chkPolRes
        '
        Me.chkPolRes.Location = New System.Drawing.Point(25, 24)
        Me.chkPolRes.Name = "chkPolRes"
        Me.chkPolRes.Size = New System.Drawing.Size(16, 16)
        Me.chkPolRes.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkPolRes, "Reporte consolidado por cuenta contable")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(24, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "C"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Reporte consolidado por cuenta contable")
        '
        'chkPol
        '
        Me.chkPol.Location = New System.Drawing.Point(9, 24)
        Me.chkPol.Name = "chkPol"
        Me.chkPol.Size = New System.Drawing.Size(16, 16)
        Me.chkPol.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkPol, "Reporte de aplicación contable")
        '
        'txtPue
        '
        Me.txtPue.ContextMenu = Me.cmnuPue
        Me.txtPue.Location = New System.Drawing.Point(56, 24)
        Me.txtPue.MaxLength = 3
        Me.txtPue.Name = "txtPue"
        Me.txtPue.Size = New System.Drawing.Size(24, 20)
        Me.txtPue.TabIndex = 2
        Me.txtPue.Text = "999"
        Me.txtPue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPue, "Puesto. Clic derecho para consultar.")
        '
        'cmnuPue
        '
        Me.cmnuPue.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPue})
        '
        'mnuConPue
        '
        Me.mnuConPue.Index = 0
        Me.mnuConPue.Text = "&Consultar puestos"
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(56, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 16)
        Me.Label14.TabIndex = 115
        Me.Label14.Text = "Pue"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Puesto")
        '
        'txtDep
        '
        Me.txtDep.ContextMenu = Me.cmnuDep
        Me.txtDep.Location = New System.Drawing.Point(32, 24)
        Me.txtDep.MaxLength = 3
        Me.txtDep.Name = "txtDep"
        Me.txtDep.Size = New System.Drawing.Size(24, 20)
        Me.txtDep.TabIndex = 1
        Me.txtDep.Text = "999"
        Me.txtDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDep, "Departamento. Clic derecho para consultar.")
        '
        'cmnuDep
        '
        Me.cmnuDep.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConDep})
        '
        'mnuConDep
        '
        Me.mnuConDep.Index = 0
        Me.mnuConDep.Text = "&Consultar departamentos"
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(32, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Dep"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Departamento")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 113
        Me.Label9.Text = "Cla"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Clasificación")
        '
        'txtCla
        '
        Me.txtCla.ContextMenu = Me.cmnuCla
        Me.txtCla.Location = New System.Drawing.Point(8, 24)
        Me.txtCla.MaxLength = 3
        Me.txtCla.Name = "txtCla"
        Me.txtCla.Size = New System.Drawing.Size(24, 20)
        Me.txtCla.TabIndex = 0
        Me.txtCla.Text = "999"
        Me.txtCla.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCla, "Clasificación.  Clic derecho para consultar.")
        '
        'cmnuCla
        '
        Me.cmnuCla.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCla})
        '
        'mnuConCla
        '
        Me.mnuConCla.Index = 0
        Me.mnuConCla.Text = "&Consultar clasificaciones"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 68
        Me.Label8.Text = "Nómina"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Catálogo completo de empleados")
        '
        'cmbNom
        '
        Me.cmbNom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNom.Items.AddRange(New Object() {"PreNómina", "Nómina"})
        Me.cmbNom.Location = New System.Drawing.Point(8, 24)
        Me.cmbNom.Name = "cmbNom"
        Me.cmbNom.Size = New System.Drawing.Size(80, 21)
        Me.cmbNom.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.cmbNom, "Tipo de nómina")
        '
        'lblDescNom
        '
        Me.lblDescNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescNom.Location = New System.Drawing.Point(64, 24)
        Me.lblDescNom.Name = "lblDescNom"
        Me.lblDescNom.Size = New System.Drawing.Size(405, 20)
        Me.lblDescNom.TabIndex = 124
        Me.lblDescNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescNom, "Descripción de la PreNómina")
        '
        'txtCve
        '
        Me.txtCve.ContextMenu = Me.cmnuConNom
        Me.txtCve.Location = New System.Drawing.Point(8, 24)
        Me.txtCve.MaxLength = 8
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(56, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCve, "Foilio de Nómina")
        '
        'cmnuConNom
        '
        Me.cmnuConNom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConNom})
        '
        'mnuConNom
        '
        Me.mnuConNom.Index = 0
        Me.mnuConNom.Text = "&Consultar PreNóminas"
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Folio "
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Foilio de Nómina")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(80, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(24, 20)
        Me.txtGpo.TabIndex = 3
        Me.txtGpo.Text = "999"
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Grupo. Clic derecho para consultar.")
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConGpo})
        '
        'mnuConGpo
        '
        Me.mnuConGpo.Index = 0
        Me.mnuConGpo.Text = "&Consultar grupos"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(80, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 16)
        Me.Label7.TabIndex = 119
        Me.Label7.Text = "Gpo"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Grupo")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(114, 624)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 28)
        Me.lblMsgBD.TabIndex = 116
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'lblReg2
        '
        Me.lblReg2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReg2.Location = New System.Drawing.Point(3, 8)
        Me.lblReg2.Name = "lblReg2"
        Me.lblReg2.Size = New System.Drawing.Size(32, 16)
        Me.lblReg2.TabIndex = 38
        Me.lblReg2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg2, "Número de movimientos")
        '
        'lblHaber
        '
        Me.lblHaber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHaber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHaber.Location = New System.Drawing.Point(139, 8)
        Me.lblHaber.Name = "lblHaber"
        Me.lblHaber.Size = New System.Drawing.Size(104, 16)
        Me.lblHaber.TabIndex = 1
        Me.lblHaber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblHaber, "Total haber")
        '
        'lblDebe
        '
        Me.lblDebe.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDebe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDebe.Location = New System.Drawing.Point(35, 8)
        Me.lblDebe.Name = "lblDebe"
        Me.lblDebe.Size = New System.Drawing.Size(104, 16)
        Me.lblDebe.TabIndex = 0
        Me.lblDebe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDebe, "Total debe")
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Red
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(469, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 126
        Me.Label10.Text = "Fecha"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Fecha de registro de Nómina")
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(469, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de registro de Nómina")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(408, 625)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 117
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'lblArch
        '
        Me.lblArch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArch.Location = New System.Drawing.Point(96, 24)
        Me.lblArch.Name = "lblArch"
        Me.lblArch.Size = New System.Drawing.Size(24, 20)
        Me.lblArch.TabIndex = 70
        Me.lblArch.Text = ".txt"
        Me.lblArch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblArch, "Extension")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Nombre del archivo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Nombre del archivo transferencia al banco")
        '
        'txtArch
        '
        Me.txtArch.Location = New System.Drawing.Point(8, 24)
        Me.txtArch.MaxLength = 30
        Me.txtArch.Name = "txtArch"
        Me.txtArch.Size = New System.Drawing.Size(88, 20)
        Me.txtArch.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtArch, "Nombre del archivo transferencia al banco")
        '
        'lblBan
        '
        Me.lblBan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBan.Location = New System.Drawing.Point(120, 24)
        Me.lblBan.Name = "lblBan"
        Me.lblBan.Size = New System.Drawing.Size(32, 20)
        Me.lblBan.TabIndex = 125
        Me.lblBan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblBan, "Número de Banco de donde se retiran los fondos de la nómina")
        '
        'lblNomBan
        '
        Me.lblNomBan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomBan.Location = New System.Drawing.Point(152, 24)
        Me.lblNomBan.Name = "lblNomBan"
        Me.lblNomBan.Size = New System.Drawing.Size(178, 20)
        Me.lblNomBan.TabIndex = 126
        Me.lblNomBan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomBan, "Nombre del Banco de donde se retiran los fondos de la nómina")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(152, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(178, 16)
        Me.Label16.TabIndex = 127
        Me.Label16.Text = "Nombre del banco"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Nombre del Banco de donde se retiran los fondos de la nómina")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(120, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 128
        Me.Label17.Text = "No"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Número de Banco de donde se retiran los fondos de la nómina")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(918, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 149
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'picBanamex
        '
        Me.picBanamex.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBanamex.Image = CType(resources.GetObject("picBanamex.Image"), System.Drawing.Image)
        Me.picBanamex.Location = New System.Drawing.Point(4, 9)
        Me.picBanamex.Name = "picBanamex"
        Me.picBanamex.Size = New System.Drawing.Size(58, 23)
        Me.picBanamex.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBanamex.TabIndex = 1
        Me.picBanamex.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBanamex, "Clic para portal Banamex")
        '
        'picBancomer
        '
        Me.picBancomer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBancomer.Image = CType(resources.GetObject("picBancomer.Image"), System.Drawing.Image)
        Me.picBancomer.Location = New System.Drawing.Point(62, 9)
        Me.picBancomer.Name = "picBancomer"
        Me.picBancomer.Size = New System.Drawing.Size(58, 23)
        Me.picBancomer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBancomer.TabIndex = 2
        Me.picBancomer.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBancomer, "Clic para portal Bancomer")
        '
        'picBanorte
        '
        Me.picBanorte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBanorte.Image = CType(resources.GetObject("picBanorte.Image"), System.Drawing.Image)
        Me.picBanorte.Location = New System.Drawing.Point(120, 9)
        Me.picBanorte.Name = "picBanorte"
        Me.picBanorte.Size = New System.Drawing.Size(58, 23)
        Me.picBanorte.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBanorte.TabIndex = 3
        Me.picBanorte.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBanorte, "Clic para portal Banorte")
        '
        'picHsbc
        '
        Me.picHsbc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picHsbc.Image = CType(resources.GetObject("picHsbc.Image"), System.Drawing.Image)
        Me.picHsbc.Location = New System.Drawing.Point(178, 9)
        Me.picHsbc.Name = "picHsbc"
        Me.picHsbc.Size = New System.Drawing.Size(58, 23)
        Me.picHsbc.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picHsbc.TabIndex = 4
        Me.picHsbc.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picHsbc, "Clic para portal Hsbc")
        '
        'picSantander
        '
        Me.picSantander.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picSantander.Image = CType(resources.GetObject("picSantander.Image"), System.Drawing.Image)
        Me.picSantander.Location = New System.Drawing.Point(236, 9)
        Me.picSantander.Name = "picSantander"
        Me.picSantander.Size = New System.Drawing.Size(58, 23)
        Me.picSantander.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSantander.TabIndex = 5
        Me.picSantander.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picSantander, "Clic para portal Santander")
        '
        'picScotiabank
        '
        Me.picScotiabank.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picScotiabank.Image = CType(resources.GetObject("picScotiabank.Image"), System.Drawing.Image)
        Me.picScotiabank.Location = New System.Drawing.Point(294, 9)
        Me.picScotiabank.Name = "picScotiabank"
        Me.picScotiabank.Size = New System.Drawing.Size(58, 23)
        Me.picScotiabank.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picScotiabank.TabIndex = 6
        Me.picScotiabank.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picScotiabank, "Clic para portal Scotiabank")
        '
        'picBanregio
        '
        Me.picBanregio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBanregio.Image = CType(resources.GetObject("picBanregio.Image"), System.Drawing.Image)
        Me.picBanregio.Location = New System.Drawing.Point(352, 9)
        Me.picBanregio.Name = "picBanregio"
        Me.picBanregio.Size = New System.Drawing.Size(58, 23)
        Me.picBanregio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBanregio.TabIndex = 7
        Me.picBanregio.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBanregio, "Clic para portal Banregio")
        '
        'picBajio
        '
        Me.picBajio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBajio.Image = CType(resources.GetObject("picBajio.Image"), System.Drawing.Image)
        Me.picBajio.Location = New System.Drawing.Point(410, 9)
        Me.picBajio.Name = "picBajio"
        Me.picBajio.Size = New System.Drawing.Size(58, 23)
        Me.picBajio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBajio.TabIndex = 8
        Me.picBajio.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picBajio, "Clic para portal Banco del bajío")
        '
        'grdCdx2
        '
        Me.grdCdx2.AllowSorting = False
        Me.grdCdx2.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx2.CaptionText = "Aplicación   Contable"
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(888, 187)
        Me.grdCdx2.TabIndex = 1
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.grdCdx2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx2, "Aplicación contable")
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cuenta, Me.Descripcion, Me.Concepto, Me.Debe, Me.Haber})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tblCdx2"
        Me.DataGridTableStyle3.ReadOnly = True
        '
        'Cuenta
        '
        Me.Cuenta.Format = ""
        Me.Cuenta.FormatInfo = Nothing
        Me.Cuenta.HeaderText = "           Cuenta"
        Me.Cuenta.MappingName = "aCta"
        Me.Cuenta.NullText = ""
        Me.Cuenta.ReadOnly = True
        Me.Cuenta.Width = 115
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "            Descripción"
        Me.Descripcion.MappingName = "aNom"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 185
        '
        'Concepto
        '
        Me.Concepto.Format = ""
        Me.Concepto.FormatInfo = Nothing
        Me.Concepto.HeaderText = "                                          Concepto"
        Me.Concepto.MappingName = "aDes"
        Me.Concepto.NullText = ""
        Me.Concepto.ReadOnly = True
        Me.Concepto.Width = 312
        '
        'Debe
        '
        Me.Debe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe.Format = "#,##0.00"
        Me.Debe.FormatInfo = Nothing
        Me.Debe.HeaderText = "Debe  ."
        Me.Debe.MappingName = "aDeb"
        Me.Debe.NullText = ""
        Me.Debe.ReadOnly = True
        Me.Debe.Width = 110
        '
        'Haber
        '
        Me.Haber.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber.Format = "#,##0.00"
        Me.Haber.FormatInfo = Nothing
        Me.Haber.HeaderText = "Haber  ."
        Me.Haber.MappingName = "aHab"
        Me.Haber.NullText = ""
        Me.Haber.ReadOnly = True
        Me.Haber.Width = 110
        '
        'cmbMetPag
        '
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.FormattingEnabled = True
        Me.cmbMetPag.Items.AddRange(New Object() {"Efectivo", "Tarjeta de Crédito", "Tarjeta de Débito", "Cheque nominativo", "Transferencia electrónica de fondos", "Tarjeta de Servicio", "Otros", "Monedero Electrónico", "Dinero electrónico", "Vales de despensa"})
        Me.cmbMetPag.Location = New System.Drawing.Point(161, 602)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(11, 21)
        Me.cmbMetPag.TabIndex = 152
        Me.ToolTip1.SetToolTip(Me.cmbMetPag, "Método de Pago")
        Me.cmbMetPag.Visible = False
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Items.AddRange(New Object() {"PAGO EN UNA SOLA EXHIBICION", "PAGO EN PARCIALIDADES"})
        Me.cmbForPag.Location = New System.Drawing.Point(145, 602)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(10, 21)
        Me.cmbForPag.TabIndex = 151
        Me.ToolTip1.SetToolTip(Me.cmbForPag, "Forma de Pago")
        Me.cmbForPag.Visible = False
        '
        'lblDemo
        '
        Me.lblDemo.AutoSize = True
        Me.lblDemo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDemo.ForeColor = System.Drawing.Color.Red
        Me.lblDemo.Location = New System.Drawing.Point(440, 602)
        Me.lblDemo.Name = "lblDemo"
        Me.lblDemo.Size = New System.Drawing.Size(71, 24)
        Me.lblDemo.TabIndex = 153
        Me.lblDemo.Text = "DEMO"
        Me.ToolTip1.SetToolTip(Me.lblDemo, "Timbrado en demo")
        Me.lblDemo.Visible = False
        '
        'cmbCondPago
        '
        Me.cmbCondPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondPago.FormattingEnabled = True
        Me.cmbCondPago.Items.AddRange(New Object() {"CONTADO", "CREDITO"})
        Me.cmbCondPago.Location = New System.Drawing.Point(178, 602)
        Me.cmbCondPago.Name = "cmbCondPago"
        Me.cmbCondPago.Size = New System.Drawing.Size(16, 21)
        Me.cmbCondPago.TabIndex = 154
        Me.ToolTip1.SetToolTip(Me.cmbCondPago, "Condiciones de Pago")
        Me.cmbCondPago.Visible = False
        '
        'cmbPla
        '
        Me.cmbPla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPla.Items.AddRange(New Object() {"Base", "Eventual", "Confianza", "Sindicalizado", "A prueba"})
        Me.cmbPla.Location = New System.Drawing.Point(200, 602)
        Me.cmbPla.MaxLength = 1
        Me.cmbPla.Name = "cmbPla"
        Me.cmbPla.Size = New System.Drawing.Size(14, 21)
        Me.cmbPla.TabIndex = 155
        Me.ToolTip1.SetToolTip(Me.cmbPla, "Planta o Eventual")
        Me.cmbPla.Visible = False
        '
        'cmbTur
        '
        Me.cmbTur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTur.Items.AddRange(New Object() {"Matutino", "Vespertino", "Nocturno", "Mixto", "Por hora", "Reducida", "Continuada", "Partida", "Por turnos"})
        Me.cmbTur.Location = New System.Drawing.Point(217, 602)
        Me.cmbTur.MaxLength = 1
        Me.cmbTur.Name = "cmbTur"
        Me.cmbTur.Size = New System.Drawing.Size(18, 21)
        Me.cmbTur.TabIndex = 156
        Me.ToolTip1.SetToolTip(Me.cmbTur, "Turno: Matutino, vespertino, nocturno.")
        Me.cmbTur.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReg.Location = New System.Drawing.Point(54, 210)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 120
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de empleados")
        '
        'btnTim
        '
        Me.btnTim.Location = New System.Drawing.Point(241, 599)
        Me.btnTim.Name = "btnTim"
        Me.btnTim.Size = New System.Drawing.Size(41, 23)
        Me.btnTim.TabIndex = 157
        Me.btnTim.Text = "Borrar"
        Me.ToolTip1.SetToolTip(Me.btnTim, "Borrar Timbres")
        Me.btnTim.UseVisualStyleBackColor = True
        Me.btnTim.Visible = False
        '
        'cmbUsoCfdi
        '
        Me.cmbUsoCfdi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsoCfdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUsoCfdi.FormattingEnabled = True
        Me.cmbUsoCfdi.Location = New System.Drawing.Point(129, 603)
        Me.cmbUsoCfdi.Name = "cmbUsoCfdi"
        Me.cmbUsoCfdi.Size = New System.Drawing.Size(10, 20)
        Me.cmbUsoCfdi.TabIndex = 171
        Me.ToolTip1.SetToolTip(Me.cmbUsoCfdi, "Uso de CFDI")
        Me.cmbUsoCfdi.Visible = False
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(113, 602)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(10, 21)
        Me.cmbRegFis.TabIndex = 170
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Forma de Pago")
        Me.cmbRegFis.Visible = False
        '
        'picAfirme
        '
        Me.picAfirme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picAfirme.Image = CType(resources.GetObject("picAfirme.Image"), System.Drawing.Image)
        Me.picAfirme.Location = New System.Drawing.Point(468, 9)
        Me.picAfirme.Name = "picAfirme"
        Me.picAfirme.Size = New System.Drawing.Size(58, 23)
        Me.picAfirme.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAfirme.TabIndex = 9
        Me.picAfirme.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picAfirme, "Clic para portal Afirme")
        '
        'cmsBmr
        '
        Me.cmsBmr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.valBmr, Me.EnvBmr})
        Me.cmsBmr.Name = "cmsBmx"
        Me.cmsBmr.Size = New System.Drawing.Size(212, 48)
        '
        'valBmr
        '
        Me.valBmr.Name = "valBmr"
        Me.valBmr.Size = New System.Drawing.Size(211, 22)
        Me.valBmr.Text = "&Validar archivo de nómina"
        Me.valBmr.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'EnvBmr
        '
        Me.EnvBmr.Name = "EnvBmr"
        Me.EnvBmr.Size = New System.Drawing.Size(211, 22)
        Me.EnvBmr.Text = "&Enviar archivo de nómina"
        Me.EnvBmr.ToolTipText = "Portal del Banco"
        '
        'cmsBte
        '
        Me.cmsBte.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.valBte, Me.envBte})
        Me.cmsBte.Name = "cmsBmx"
        Me.cmsBte.Size = New System.Drawing.Size(212, 48)
        '
        'valBte
        '
        Me.valBte.Name = "valBte"
        Me.valBte.Size = New System.Drawing.Size(211, 22)
        Me.valBte.Text = "&Validar archivo de nómina"
        Me.valBte.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'envBte
        '
        Me.envBte.Name = "envBte"
        Me.envBte.Size = New System.Drawing.Size(211, 22)
        Me.envBte.Text = "&Enviar archivo de nómina"
        Me.envBte.ToolTipText = "Portal del Banco"
        '
        'cmsHsb
        '
        Me.cmsHsb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.valHsb, Me.envhsb})
        Me.cmsHsb.Name = "cmsBmx"
        Me.cmsHsb.Size = New System.Drawing.Size(212, 48)
        '
        'valHsb
        '
        Me.valHsb.Name = "valHsb"
        Me.valHsb.Size = New System.Drawing.Size(211, 22)
        Me.valHsb.Text = "&Validar archivo de nómina"
        Me.valHsb.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'envhsb
        '
        Me.envhsb.Name = "envhsb"
        Me.envhsb.Size = New System.Drawing.Size(211, 22)
        Me.envhsb.Text = "&Enviar archivo de nómina"
        Me.envhsb.ToolTipText = "Portal del Banco"
        '
        'cmsSan
        '
        Me.cmsSan.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.valSan, Me.envSan})
        Me.cmsSan.Name = "cmsBmx"
        Me.cmsSan.Size = New System.Drawing.Size(212, 48)
        '
        'valSan
        '
        Me.valSan.Name = "valSan"
        Me.valSan.Size = New System.Drawing.Size(211, 22)
        Me.valSan.Text = "&Validar archivo de nómina"
        Me.valSan.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'envSan
        '
        Me.envSan.Name = "envSan"
        Me.envSan.Size = New System.Drawing.Size(211, 22)
        Me.envSan.Text = "&Enviar archivo de nómina"
        Me.envSan.ToolTipText = "Portal del Banco"
        '
        'cmsSco
        '
        Me.cmsSco.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.valSco, Me.envSco})
        Me.cmsSco.Name = "cmsBmx"
        Me.cmsSco.Size = New System.Drawing.Size(212, 48)
        '
        'valSco
        '
        Me.valSco.Name = "valSco"
        Me.valSco.Size = New System.Drawing.Size(211, 22)
        Me.valSco.Text = "&Validar archivo de nómina"
        Me.valSco.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'envSco
        '
        Me.envSco.Name = "envSco"
        Me.envSco.Size = New System.Drawing.Size(211, 22)
        Me.envSco.Text = "&Enviar archivo de nómina"
        Me.envSco.ToolTipText = "Portal del Banco"
        '
        'smsReg
        '
        Me.smsReg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.valreg, Me.envReg})
        Me.smsReg.Name = "cmsBmx"
        Me.smsReg.Size = New System.Drawing.Size(212, 48)
        '
        'valreg
        '
        Me.valreg.Name = "valreg"
        Me.valreg.Size = New System.Drawing.Size(211, 22)
        Me.valreg.Text = "&Validar archivo de nómina"
        Me.valreg.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'envReg
        '
        Me.envReg.Name = "envReg"
        Me.envReg.Size = New System.Drawing.Size(211, 22)
        Me.envReg.Text = "&Enviar archivo de nómina"
        Me.envReg.ToolTipText = "Portal del Banco"
        '
        'cmsBaj
        '
        Me.cmsBaj.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.valBaj, Me.envBaj})
        Me.cmsBaj.Name = "cmsBmx"
        Me.cmsBaj.Size = New System.Drawing.Size(212, 48)
        '
        'valBaj
        '
        Me.valBaj.Name = "valBaj"
        Me.valBaj.Size = New System.Drawing.Size(211, 22)
        Me.valBaj.Text = "&Validar archivo de nómina"
        Me.valBaj.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'envBaj
        '
        Me.envBaj.Name = "envBaj"
        Me.envBaj.Size = New System.Drawing.Size(211, 22)
        Me.envBaj.Text = "&Enviar archivo de nómina"
        Me.envBaj.ToolTipText = "Portal del Banco"
        '
        'cmsBmx
        '
        Me.cmsBmx.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ValBmx, Me.EnvBmx})
        Me.cmsBmx.Name = "cmsBmx"
        Me.cmsBmx.Size = New System.Drawing.Size(212, 48)
        '
        'ValBmx
        '
        Me.ValBmx.Name = "ValBmx"
        Me.ValBmx.Size = New System.Drawing.Size(211, 22)
        Me.ValBmx.Text = "&Validar archivo de nómina"
        Me.ValBmx.ToolTipText = "Validar archivo de dispersión Tef.  Ubicación \TrfBan\NominaTef"
        '
        'EnvBmx
        '
        Me.EnvBmx.Name = "EnvBmx"
        Me.EnvBmx.Size = New System.Drawing.Size(211, 22)
        Me.EnvBmx.Text = "&Enviar archivo de nómina"
        Me.EnvBmx.ToolTipText = "Portal del Banco"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(696, 605)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(216, 48)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 620)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdEmp)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 263)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.CaptionForeColor = System.Drawing.Color.White
        Me.grdEmp.CaptionText = "Empleados  en  PreNómina"
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(8, 16)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(888, 241)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveN, Me.CtaBan, Me.RfcN, Me.NombreN, Me.ImssN, Me.CurpN, Me.ClaCon, Me.DeptoN, Me.PuestoN, Me.GrupoN, Me.FecNacN, Me.EdadN, Me.CiudEdoNacN, Me.SexoN, Me.EdoCivN, Me.FecIngN, Me.AntiguedadN})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabEmp"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'ClaveN
        '
        Me.ClaveN.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ClaveN.Format = ""
        Me.ClaveN.FormatInfo = Nothing
        Me.ClaveN.HeaderText = "Clave"
        Me.ClaveN.MappingName = "aCve"
        Me.ClaveN.NullText = ""
        Me.ClaveN.ReadOnly = True
        Me.ClaveN.Width = 40
        '
        'CtaBan
        '
        Me.CtaBan.Format = ""
        Me.CtaBan.FormatInfo = Nothing
        Me.CtaBan.HeaderText = "Cuenta Bancaria"
        Me.CtaBan.MappingName = "aCtaBan"
        Me.CtaBan.NullText = ""
        Me.CtaBan.ReadOnly = True
        Me.CtaBan.Width = 120
        '
        'RfcN
        '
        Me.RfcN.Format = ""
        Me.RfcN.FormatInfo = Nothing
        Me.RfcN.HeaderText = "     Rfc"
        Me.RfcN.MappingName = "aRfc"
        Me.RfcN.NullText = ""
        Me.RfcN.ReadOnly = True
        Me.RfcN.Width = 95
        '
        'NombreN
        '
        Me.NombreN.Format = ""
        Me.NombreN.FormatInfo = Nothing
        Me.NombreN.HeaderText = "           Nombre del empleado"
        Me.NombreN.MappingName = "aNomc"
        Me.NombreN.NullText = ""
        Me.NombreN.ReadOnly = True
        Me.NombreN.Width = 250
        '
        'ImssN
        '
        Me.ImssN.Format = ""
        Me.ImssN.FormatInfo = Nothing
        Me.ImssN.HeaderText = "     Imss"
        Me.ImssN.MappingName = "aIms"
        Me.ImssN.NullText = ""
        Me.ImssN.ReadOnly = True
        Me.ImssN.Width = 130
        '
        'CurpN
        '
        Me.CurpN.Format = ""
        Me.CurpN.FormatInfo = Nothing
        Me.CurpN.HeaderText = "      Curp"
        Me.CurpN.MappingName = "aCur"
        Me.CurpN.NullText = ""
        Me.CurpN.ReadOnly = True
        Me.CurpN.Width = 110
        '
        'ClaCon
        '
        Me.ClaCon.Format = ""
        Me.ClaCon.FormatInfo = Nothing
        Me.ClaCon.HeaderText = "Clasificación contable"
        Me.ClaCon.MappingName = "aNclaCon"
        Me.ClaCon.NullText = ""
        Me.ClaCon.ReadOnly = True
        Me.ClaCon.Width = 130
        '
        'DeptoN
        '
        Me.DeptoN.Format = ""
        Me.DeptoN.FormatInfo = Nothing
        Me.DeptoN.HeaderText = "       Departamento"
        Me.DeptoN.MappingName = "aNde"
        Me.DeptoN.NullText = ""
        Me.DeptoN.ReadOnly = True
        Me.DeptoN.Width = 110
        '
        'PuestoN
        '
        Me.PuestoN.Format = ""
        Me.PuestoN.FormatInfo = Nothing
        Me.PuestoN.HeaderText = "       Puesto"
        Me.PuestoN.MappingName = "aNpu"
        Me.PuestoN.NullText = ""
        Me.PuestoN.ReadOnly = True
        Me.PuestoN.Width = 140
        '
        'GrupoN
        '
        Me.GrupoN.Format = ""
        Me.GrupoN.FormatInfo = Nothing
        Me.GrupoN.HeaderText = "       Grupo"
        Me.GrupoN.MappingName = "aNgr"
        Me.GrupoN.NullText = ""
        Me.GrupoN.ReadOnly = True
        Me.GrupoN.Width = 110
        '
        'FecNacN
        '
        Me.FecNacN.Format = ""
        Me.FecNacN.FormatInfo = Nothing
        Me.FecNacN.HeaderText = "Fec Nac"
        Me.FecNacN.MappingName = "aFna"
        Me.FecNacN.NullText = ""
        Me.FecNacN.ReadOnly = True
        Me.FecNacN.Width = 70
        '
        'EdadN
        '
        Me.EdadN.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.EdadN.Format = "##0"
        Me.EdadN.FormatInfo = Nothing
        Me.EdadN.HeaderText = "Edad  ."
        Me.EdadN.MappingName = "aEda"
        Me.EdadN.NullText = ""
        Me.EdadN.ReadOnly = True
        Me.EdadN.Width = 40
        '
        'CiudEdoNacN
        '
        Me.CiudEdoNacN.Format = ""
        Me.CiudEdoNacN.FormatInfo = Nothing
        Me.CiudEdoNacN.HeaderText = "   Ciudad Estado Nac"
        Me.CiudEdoNacN.MappingName = "aCiuEdoNac"
        Me.CiudEdoNacN.NullText = ""
        Me.CiudEdoNacN.ReadOnly = True
        Me.CiudEdoNacN.Width = 150
        '
        'SexoN
        '
        Me.SexoN.Format = ""
        Me.SexoN.FormatInfo = Nothing
        Me.SexoN.HeaderText = "   Sexo"
        Me.SexoN.MappingName = "aNsex"
        Me.SexoN.NullText = ""
        Me.SexoN.ReadOnly = True
        Me.SexoN.Width = 90
        '
        'EdoCivN
        '
        Me.EdoCivN.Format = ""
        Me.EdoCivN.FormatInfo = Nothing
        Me.EdoCivN.HeaderText = "Estado civil"
        Me.EdoCivN.MappingName = "aNeci"
        Me.EdoCivN.NullText = ""
        Me.EdoCivN.ReadOnly = True
        Me.EdoCivN.Width = 110
        '
        'FecIngN
        '
        Me.FecIngN.Format = ""
        Me.FecIngN.FormatInfo = Nothing
        Me.FecIngN.HeaderText = "Fec Ingreso"
        Me.FecIngN.MappingName = "aFin"
        Me.FecIngN.NullText = ""
        Me.FecIngN.ReadOnly = True
        Me.FecIngN.Width = 70
        '
        'AntiguedadN
        '
        Me.AntiguedadN.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.AntiguedadN.Format = "##0"
        Me.AntiguedadN.FormatInfo = Nothing
        Me.AntiguedadN.HeaderText = "Antig  ."
        Me.AntiguedadN.MappingName = "aAnt"
        Me.AntiguedadN.NullText = ""
        Me.AntiguedadN.ReadOnly = True
        Me.AntiguedadN.Width = 40
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkPol)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.chkPolRes)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 201)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(44, 44)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtGpo)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.txtPue)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.txtDep)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtCla)
        Me.GroupBox4.Location = New System.Drawing.Point(570, 607)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbNom)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Location = New System.Drawing.Point(288, 607)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox5.TabIndex = 71
        Me.GroupBox5.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.dtpFec)
        Me.GroupBox8.Controls.Add(Me.lblDescNom)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.txtCve)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(563, 48)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(64, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(405, 16)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Descripción de la PreNómina"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraPoliza
        '
        Me.fraPoliza.Controls.Add(Me.lblReg)
        Me.fraPoliza.Controls.Add(Me.GroupBox7)
        Me.fraPoliza.Controls.Add(Me.grdCdx2)
        Me.fraPoliza.Controls.Add(Me.fraPoliza2)
        Me.fraPoliza.Controls.Add(Me.GroupBox3)
        Me.fraPoliza.Location = New System.Drawing.Point(8, 349)
        Me.fraPoliza.Name = "fraPoliza"
        Me.fraPoliza.Size = New System.Drawing.Size(904, 250)
        Me.fraPoliza.TabIndex = 103
        Me.fraPoliza.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.picAfirme)
        Me.GroupBox7.Controls.Add(Me.picBajio)
        Me.GroupBox7.Controls.Add(Me.picBanregio)
        Me.GroupBox7.Controls.Add(Me.picScotiabank)
        Me.GroupBox7.Controls.Add(Me.picSantander)
        Me.GroupBox7.Controls.Add(Me.picHsbc)
        Me.GroupBox7.Controls.Add(Me.picBanorte)
        Me.GroupBox7.Controls.Add(Me.picBancomer)
        Me.GroupBox7.Controls.Add(Me.picBanamex)
        Me.GroupBox7.Location = New System.Drawing.Point(90, 201)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(530, 40)
        Me.GroupBox7.TabIndex = 119
        Me.GroupBox7.TabStop = False
        '
        'fraPoliza2
        '
        Me.fraPoliza2.Controls.Add(Me.lblReg2)
        Me.fraPoliza2.Controls.Add(Me.lblHaber)
        Me.fraPoliza2.Controls.Add(Me.lblDebe)
        Me.fraPoliza2.Location = New System.Drawing.Point(631, 201)
        Me.fraPoliza2.Name = "fraPoliza2"
        Me.fraPoliza2.Size = New System.Drawing.Size(263, 32)
        Me.fraPoliza2.TabIndex = 118
        Me.fraPoliza2.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.lblNomBan)
        Me.GroupBox6.Controls.Add(Me.lblBan)
        Me.GroupBox6.Controls.Add(Me.lblArch)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtArch)
        Me.GroupBox6.Location = New System.Drawing.Point(577, 32)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(335, 48)
        Me.GroupBox6.TabIndex = 148
        Me.GroupBox6.TabStop = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCxp
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabCxp"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'grdCxp
        '
        Me.grdCxp.DataMember = ""
        Me.grdCxp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCxp.Location = New System.Drawing.Point(16, 600)
        Me.grdCxp.Name = "grdCxp"
        Me.grdCxp.Size = New System.Drawing.Size(11, 15)
        Me.grdCxp.TabIndex = 138
        Me.grdCxp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdCxp.Visible = False
        '
        'grdIng
        '
        Me.grdIng.DataMember = ""
        Me.grdIng.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIng.Location = New System.Drawing.Point(29, 599)
        Me.grdIng.Name = "grdIng"
        Me.grdIng.Size = New System.Drawing.Size(11, 16)
        Me.grdIng.TabIndex = 159
        Me.grdIng.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle4})
        Me.grdIng.Visible = False
        '
        'DataGridTableStyle4
        '
        Me.DataGridTableStyle4.DataGrid = Me.grdIng
        Me.DataGridTableStyle4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle4.MappingName = "tabIngr"
        '
        'grdEgr
        '
        Me.grdEgr.DataMember = ""
        Me.grdEgr.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEgr.Location = New System.Drawing.Point(40, 599)
        Me.grdEgr.Name = "grdEgr"
        Me.grdEgr.Size = New System.Drawing.Size(11, 16)
        Me.grdEgr.TabIndex = 160
        Me.grdEgr.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle5})
        Me.grdEgr.Visible = False
        '
        'DataGridTableStyle5
        '
        Me.DataGridTableStyle5.DataGrid = Me.grdEgr
        Me.DataGridTableStyle5.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle5.MappingName = "tabEgre"
        Me.DataGridTableStyle5.ReadOnly = True
        '
        'Haber2
        '
        Me.Haber2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Haber2.Format = "#,##0.00"
        Me.Haber2.FormatInfo = Nothing
        Me.Haber2.HeaderText = "Haber  ."
        Me.Haber2.MappingName = "aHab"
        Me.Haber2.NullText = ""
        Me.Haber2.ReadOnly = True
        Me.Haber2.Width = 110
        '
        'Debe2
        '
        Me.Debe2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Debe2.Format = "#,##0.00"
        Me.Debe2.FormatInfo = Nothing
        Me.Debe2.HeaderText = "Debe  ."
        Me.Debe2.MappingName = "aDeb"
        Me.Debe2.NullText = ""
        Me.Debe2.ReadOnly = True
        Me.Debe2.Width = 110
        '
        'Concepto2
        '
        Me.Concepto2.Format = ""
        Me.Concepto2.FormatInfo = Nothing
        Me.Concepto2.HeaderText = "                                          Concepto"
        Me.Concepto2.MappingName = "aDes"
        Me.Concepto2.NullText = ""
        Me.Concepto2.ReadOnly = True
        Me.Concepto2.Width = 312
        '
        'Descripcon2
        '
        Me.Descripcon2.Format = ""
        Me.Descripcon2.FormatInfo = Nothing
        Me.Descripcon2.HeaderText = "            Descripción"
        Me.Descripcon2.MappingName = "aNom"
        Me.Descripcon2.NullText = ""
        Me.Descripcon2.ReadOnly = True
        Me.Descripcon2.Width = 185
        '
        'Cuenta2
        '
        Me.Cuenta2.Format = ""
        Me.Cuenta2.FormatInfo = Nothing
        Me.Cuenta2.HeaderText = "           Cuenta"
        Me.Cuenta2.MappingName = "aCta"
        Me.Cuenta2.NullText = ""
        Me.Cuenta2.ReadOnly = True
        Me.Cuenta2.Width = 115
        '
        'frmNom_GenerarNomina
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 668)
        Me.Controls.Add(Me.cmbUsoCfdi)
        Me.Controls.Add(Me.cmbRegFis)
        Me.Controls.Add(Me.grdEgr)
        Me.Controls.Add(Me.grdIng)
        Me.Controls.Add(Me.cmbTur)
        Me.Controls.Add(Me.cmbPla)
        Me.Controls.Add(Me.cmbCondPago)
        Me.Controls.Add(Me.lblDemo)
        Me.Controls.Add(Me.grdCxp)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.fraPoliza)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.cmbMetPag)
        Me.Controls.Add(Me.cmbForPag)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.btnTim)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_GenerarNomina"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Generar Nómina"
        CType(Me.picBanamex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBancomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBanorte, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHsbc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSantander, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScotiabank, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBanregio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBajio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAfirme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsBmr.ResumeLayout(False)
        Me.cmsBte.ResumeLayout(False)
        Me.cmsHsb.ResumeLayout(False)
        Me.cmsSan.ResumeLayout(False)
        Me.cmsSco.ResumeLayout(False)
        Me.smsReg.ResumeLayout(False)
        Me.cmsBaj.ResumeLayout(False)
        Me.cmsBmx.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.fraPoliza.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.fraPoliza2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdCxp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIng, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEgr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
