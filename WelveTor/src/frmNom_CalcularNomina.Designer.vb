Partial Public Class frmNom_CalcularNomina
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_CalcularNomina))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.Cancelar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Prenomina = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Borrar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.SubEmp = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCla = New System.Windows.Forms.TextBox()
        Me.cmnuCla = New System.Windows.Forms.ContextMenu()
        Me.mnuConCla = New System.Windows.Forms.MenuItem()
        Me.mnuAltCla = New System.Windows.Forms.MenuItem()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Cla = New DataGridTextBoxColumnNoActiveCell()
        Me.Dep = New DataGridTextBoxColumnNoActiveCell()
        Me.Pue = New DataGridTextBoxColumnNoActiveCell()
        Me.Tip = New DataGridTextBoxColumnNoActiveCell()
        Me.Pos = New DataGridTextBoxColumnNoActiveCell()
        Me.Concepto = New DataGridTextBoxColumnNoActiveCell()
        Me.Cant = New DataGridTextBoxColumnNoActiveCell()
        Me.Uni = New DataGridTextBoxColumnNoActiveCell()
        Me.Unitar = New DataGridTextBoxColumnNoActiveCell()
        Me.Extens = New DataGridTextBoxColumnNoActiveCell()
        Me.lblIng = New System.Windows.Forms.Label()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.fraSub = New System.Windows.Forms.GroupBox()
        Me.txtTotSub = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.lblTotIng = New System.Windows.Forms.Label()
        Me.lblDed = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTotDed = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbTab = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSub = New System.Windows.Forms.Label()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.lblTotNom = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtEmp = New System.Windows.Forms.TextBox()
        Me.cmnuEmp = New System.Windows.Forms.ContextMenu()
        Me.mnuConEmp = New System.Windows.Forms.MenuItem()
        Me.mnuAltEmp = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuConNomPro = New System.Windows.Forms.MenuItem()
        Me.mnuRelojCheck = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuNomPtu = New System.Windows.Forms.MenuItem()
        Me.mnNomVal = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblEmp = New System.Windows.Forms.Label()
        Me.picEmp = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblCla = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblDep = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblSue = New System.Windows.Forms.Label()
        Me.nupPag = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDep = New System.Windows.Forms.TextBox()
        Me.cmnuDep = New System.Windows.Forms.ContextMenu()
        Me.mnuConDep = New System.Windows.Forms.MenuItem()
        Me.mnuAltDep = New System.Windows.Forms.MenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtPue = New System.Windows.Forms.TextBox()
        Me.cmnuPue = New System.Windows.Forms.ContextMenu()
        Me.mnuConPue = New System.Windows.Forms.MenuItem()
        Me.mnuAltPue = New System.Windows.Forms.MenuItem()
        Me.txtCon = New System.Windows.Forms.TextBox()
        Me.cmnuCon = New System.Windows.Forms.ContextMenu()
        Me.mnuConCon = New System.Windows.Forms.MenuItem()
        Me.mnuAltCon = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuAltPre = New System.Windows.Forms.MenuItem()
        Me.mnuAltAho = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuCalcFiniquito = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblDes = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblUni = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblPue = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblFac = New System.Windows.Forms.Label()
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblDesCla = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblDesDep = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblDesPue = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpFec1 = New System.Windows.Forms.DateTimePicker()
        Me.dtpFec2 = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblInt = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblBas = New System.Windows.Forms.Label()
        Me.txtCan = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnCalcDed = New System.Windows.Forms.Button()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu()
        Me.mnuConNom = New System.Windows.Forms.MenuItem()
        Me.mnuAltNom = New System.Windows.Forms.MenuItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnEmp = New System.Windows.Forms.Button()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblNumEmp = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.chkSn = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.chkBorTod = New System.Windows.Forms.CheckBox()
        Me.chkNoIngMes = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grdNomPro = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.grdEmp = New System.Windows.Forms.DataGrid()
        Me.grdSueNet = New System.Windows.Forms.DataGrid()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.grdNomPro2 = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.fraNoIngMes = New System.Windows.Forms.GroupBox()
        Me.chkAgu = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.fraSub.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupPag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNomPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSueNet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.grdNomPro2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraNoIngMes.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton8, Me.ToolBarButton9, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Imprimir, Me.ToolBarButton1, Me.Prenomina, Me.ToolBarButton2, Me.Borrar, Me.ToolBarButton3, Me.SubEmp})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(894, 28)
        Me.tbaPrincipal.TabIndex = 31
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 5
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar PreNomina"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Nuevo Folio "
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 13
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir PreNómina Seleccionada"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Prenomina
        '
        Me.Prenomina.ImageIndex = 15
        Me.Prenomina.Name = "Prenomina"
        Me.Prenomina.ToolTipText = "Consultar PreNóminas"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 7
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar prenómina del empleado seleccionado"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'SubEmp
        '
        Me.SubEmp.ImageIndex = 18
        Me.SubEmp.Name = "SubEmp"
        Me.SubEmp.ToolTipText = "Modificar subsidio para el empleo"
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
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "Emergencia.png")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 248)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 93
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
        Me.cmnuCla.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCla, Me.mnuAltCla})
        '
        'mnuConCla
        '
        Me.mnuConCla.Index = 0
        Me.mnuConCla.Text = "&Consultar clasificaciones"
        '
        'mnuAltCla
        '
        Me.mnuAltCla.Index = 1
        Me.mnuAltCla.Text = "&Alta de clasificaciones"
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(864, 248)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "INGRESOS  Y  DEDUCCIONES"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(864, 279)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cla, Me.Dep, Me.Pue, Me.Tip, Me.Pos, Me.Concepto, Me.Cant, Me.Uni, Me.Unitar, Me.Extens})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblcdx"
        '
        'Cla
        '
        Me.Cla.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cla.Format = ""
        Me.Cla.FormatInfo = Nothing
        Me.Cla.HeaderText = "Cla"
        Me.Cla.MappingName = "aCla"
        Me.Cla.NullText = ""
        Me.Cla.ReadOnly = True
        Me.Cla.Width = 30
        '
        'Dep
        '
        Me.Dep.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Dep.Format = ""
        Me.Dep.FormatInfo = Nothing
        Me.Dep.HeaderText = "Dep"
        Me.Dep.MappingName = "aDep"
        Me.Dep.NullText = ""
        Me.Dep.ReadOnly = True
        Me.Dep.Width = 30
        '
        'Pue
        '
        Me.Pue.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pue.Format = ""
        Me.Pue.FormatInfo = Nothing
        Me.Pue.HeaderText = "Pue"
        Me.Pue.MappingName = "aPue"
        Me.Pue.NullText = ""
        Me.Pue.ReadOnly = True
        Me.Pue.Width = 30
        '
        'Tip
        '
        Me.Tip.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tip.Format = ""
        Me.Tip.FormatInfo = Nothing
        Me.Tip.HeaderText = "Tip"
        Me.Tip.MappingName = "aTip"
        Me.Tip.NullText = ""
        Me.Tip.ReadOnly = True
        Me.Tip.Width = 30
        '
        'Pos
        '
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Num"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 30
        '
        'Concepto
        '
        Me.Concepto.Format = ""
        Me.Concepto.FormatInfo = Nothing
        Me.Concepto.HeaderText = "Concepto"
        Me.Concepto.MappingName = "aNcon"
        Me.Concepto.NullText = ""
        Me.Concepto.ReadOnly = True
        Me.Concepto.Width = 302
        '
        'Cant
        '
        Me.Cant.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cant.Format = "##0.00"
        Me.Cant.FormatInfo = Nothing
        Me.Cant.HeaderText = "Cantidad  ."
        Me.Cant.MappingName = "aCan"
        Me.Cant.NullText = ""
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 95
        '
        'Uni
        '
        Me.Uni.Format = ""
        Me.Uni.FormatInfo = Nothing
        Me.Uni.HeaderText = "Unidad"
        Me.Uni.MappingName = "aUni"
        Me.Uni.NullText = ""
        Me.Uni.ReadOnly = True
        Me.Uni.Width = 70
        '
        'Unitar
        '
        Me.Unitar.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Unitar.Format = "#,##0.00"
        Me.Unitar.FormatInfo = Nothing
        Me.Unitar.HeaderText = "Unitario  ."
        Me.Unitar.MappingName = "aUnit"
        Me.Unitar.NullText = ""
        Me.Unitar.ReadOnly = True
        Me.Unitar.Width = 95
        '
        'Extens
        '
        Me.Extens.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Extens.Format = "#,##0.00"
        Me.Extens.FormatInfo = Nothing
        Me.Extens.HeaderText = "Total  ."
        Me.Extens.MappingName = "aExt"
        Me.Extens.NullText = ""
        Me.Extens.ReadOnly = True
        Me.Extens.Width = 95
        '
        'lblIng
        '
        Me.lblIng.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIng.ForeColor = System.Drawing.Color.Blue
        Me.lblIng.Location = New System.Drawing.Point(144, 10)
        Me.lblIng.Name = "lblIng"
        Me.lblIng.Size = New System.Drawing.Size(32, 16)
        Me.lblIng.TabIndex = 98
        Me.lblIng.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblIng, "Conceptos de ingreso")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(380, 625)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Tabla de Ispt"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Grupo de insumos")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.fraSub)
        Me.GroupBox3.Controls.Add(Me.GroupBox10)
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 272)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(880, 333)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Agrupaciones")
        '
        'fraSub
        '
        Me.fraSub.Controls.Add(Me.txtTotSub)
        Me.fraSub.Controls.Add(Me.Label29)
        Me.fraSub.Location = New System.Drawing.Point(74, 293)
        Me.fraSub.Name = "fraSub"
        Me.fraSub.Size = New System.Drawing.Size(232, 32)
        Me.fraSub.TabIndex = 5
        Me.fraSub.TabStop = False
        Me.fraSub.Visible = False
        '
        'txtTotSub
        '
        Me.txtTotSub.Location = New System.Drawing.Point(144, 8)
        Me.txtTotSub.Name = "txtTotSub"
        Me.txtTotSub.Size = New System.Drawing.Size(80, 20)
        Me.txtTotSub.TabIndex = 0
        Me.txtTotSub.Text = "9,999,999.99"
        Me.txtTotSub.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTotSub, "Unitario")
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(8, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(136, 20)
        Me.Label29.TabIndex = 123
        Me.Label29.Text = "SUBSIDIO EMPLEO"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lblTotIng)
        Me.GroupBox10.Controls.Add(Me.lblDed)
        Me.GroupBox10.Controls.Add(Me.Label6)
        Me.GroupBox10.Controls.Add(Me.lblTotDed)
        Me.GroupBox10.Controls.Add(Me.lblIng)
        Me.GroupBox10.Controls.Add(Me.Label5)
        Me.GroupBox10.Location = New System.Drawing.Point(330, 293)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(544, 32)
        Me.GroupBox10.TabIndex = 125
        Me.GroupBox10.TabStop = False
        '
        'lblTotIng
        '
        Me.lblTotIng.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotIng.ForeColor = System.Drawing.Color.Blue
        Me.lblTotIng.Location = New System.Drawing.Point(176, 10)
        Me.lblTotIng.Name = "lblTotIng"
        Me.lblTotIng.Size = New System.Drawing.Size(80, 16)
        Me.lblTotIng.TabIndex = 1
        Me.lblTotIng.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotIng, "Total de ingresos")
        '
        'lblDed
        '
        Me.lblDed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDed.ForeColor = System.Drawing.Color.Red
        Me.lblDed.Location = New System.Drawing.Point(424, 10)
        Me.lblDed.Name = "lblDed"
        Me.lblDed.Size = New System.Drawing.Size(32, 16)
        Me.lblDed.TabIndex = 99
        Me.lblDed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblDed, "Conceptos de deducción")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(288, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(136, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "TOTAL DEDUCCIONES"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTotDed
        '
        Me.lblTotDed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotDed.ForeColor = System.Drawing.Color.Red
        Me.lblTotDed.Location = New System.Drawing.Point(456, 10)
        Me.lblTotDed.Name = "lblTotDed"
        Me.lblTotDed.Size = New System.Drawing.Size(80, 16)
        Me.lblTotDed.TabIndex = 3
        Me.lblTotDed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotDed, "Total de deducciones")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "TOTAL INGRESOS"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTab
        '
        Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTab.Items.AddRange(New Object() {"Ispt Semanal", "Ispt Decenal", "Ispt Quincenal", "Ispt Mensual", "Ispt Anual"})
        Me.cmbTab.Location = New System.Drawing.Point(8, 24)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(96, 21)
        Me.cmbTab.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTab, "Tabla de Ispt")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(114, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(462, 16)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Descripción del Concepto"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Descripción del Concepto")
        '
        'txtSub
        '
        Me.txtSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSub.Location = New System.Drawing.Point(744, 8)
        Me.txtSub.Name = "txtSub"
        Me.txtSub.Size = New System.Drawing.Size(64, 16)
        Me.txtSub.TabIndex = 106
        Me.txtSub.Text = "Unitario"
        Me.txtSub.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.txtSub, "Porciento para aplicarse sobre el excedente del limite inferior")
        '
        'txtUnit
        '
        Me.txtUnit.Location = New System.Drawing.Point(744, 24)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(64, 20)
        Me.txtUnit.TabIndex = 5
        Me.txtUnit.Text = "999,999.99"
        Me.txtUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUnit, "Unitario")
        '
        'lblTotNom
        '
        Me.lblTotNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotNom.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotNom.Location = New System.Drawing.Point(136, 10)
        Me.lblTotNom.Name = "lblTotNom"
        Me.lblTotNom.Size = New System.Drawing.Size(112, 24)
        Me.lblTotNom.TabIndex = 102
        Me.lblTotNom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTotNom, "Neto a Pagar")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 105
        Me.Label12.Text = "Empleado"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Número de empleado")
        '
        'txtEmp
        '
        Me.txtEmp.ContextMenu = Me.cmnuEmp
        Me.txtEmp.Location = New System.Drawing.Point(8, 24)
        Me.txtEmp.MaxLength = 5
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(56, 20)
        Me.txtEmp.TabIndex = 0
        Me.txtEmp.Text = "00025"
        Me.txtEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Clic derecho para consultar empleados")
        '
        'cmnuEmp
        '
        Me.cmnuEmp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConEmp, Me.mnuAltEmp, Me.MenuItem1, Me.mnuConNomPro, Me.mnuRelojCheck, Me.MenuItem3, Me.mnuNomPtu, Me.mnNomVal, Me.MenuItem4})
        '
        'mnuConEmp
        '
        Me.mnuConEmp.Index = 0
        Me.mnuConEmp.Text = "&Consultar empleados"
        '
        'mnuAltEmp
        '
        Me.mnuAltEmp.Index = 1
        Me.mnuAltEmp.Text = "&Alta de empleados"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuConNomPro
        '
        Me.mnuConNomPro.Index = 3
        Me.mnuConNomPro.Text = "Consultar &Nómina Prototipo"
        '
        'mnuRelojCheck
        '
        Me.mnuRelojCheck.Index = 4
        Me.mnuRelojCheck.Text = "Consultar Reloj C&hecador"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'mnuNomPtu
        '
        Me.mnuNomPtu.Index = 6
        Me.mnuNomPtu.Text = "Crear PreNómina de &PTU"
        '
        'mnNomVal
        '
        Me.mnNomVal.Index = 7
        Me.mnNomVal.Text = "Crear Nómina &Vales de Despensa"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 8
        Me.MenuItem4.Text = "-"
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(96, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(418, 16)
        Me.Label13.TabIndex = 106
        Me.Label13.Text = "Nombre del Empleado"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Limite Inferior")
        '
        'lblEmp
        '
        Me.lblEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmp.Location = New System.Drawing.Point(96, 24)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(418, 20)
        Me.lblEmp.TabIndex = 107
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEmp, "Nombre del empleado")
        '
        'picEmp
        '
        Me.picEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picEmp.Location = New System.Drawing.Point(728, 40)
        Me.picEmp.Name = "picEmp"
        Me.picEmp.Size = New System.Drawing.Size(160, 144)
        Me.picEmp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEmp.TabIndex = 61
        Me.picEmp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picEmp, "Clic para maximizar imágen")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(8, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 16)
        Me.Label15.TabIndex = 108
        Me.Label15.Text = "Cla"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Clasificación")
        '
        'lblCla
        '
        Me.lblCla.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCla.Location = New System.Drawing.Point(8, 24)
        Me.lblCla.Name = "lblCla"
        Me.lblCla.Size = New System.Drawing.Size(32, 20)
        Me.lblCla.TabIndex = 109
        Me.lblCla.Text = "999"
        Me.lblCla.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCla, "Clasificación")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(226, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 16)
        Me.Label18.TabIndex = 110
        Me.Label18.Text = "Dep"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "Departamento")
        '
        'lblDep
        '
        Me.lblDep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDep.Location = New System.Drawing.Point(226, 24)
        Me.lblDep.Name = "lblDep"
        Me.lblDep.Size = New System.Drawing.Size(32, 20)
        Me.lblDep.TabIndex = 111
        Me.lblDep.Text = "999"
        Me.lblDep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDep, "Departamento")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(546, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 112
        Me.Label20.Text = "Sueldo"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Sueldo diario")
        '
        'lblSue
        '
        Me.lblSue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSue.Location = New System.Drawing.Point(546, 24)
        Me.lblSue.Name = "lblSue"
        Me.lblSue.Size = New System.Drawing.Size(64, 20)
        Me.lblSue.TabIndex = 113
        Me.lblSue.Text = "999,999.99"
        Me.lblSue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSue, "Sueldo diario")
        '
        'nupPag
        '
        Me.nupPag.Location = New System.Drawing.Point(64, 24)
        Me.nupPag.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nupPag.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupPag.Name = "nupPag"
        Me.nupPag.ReadOnly = True
        Me.nupPag.Size = New System.Drawing.Size(32, 20)
        Me.nupPag.TabIndex = 1
        Me.nupPag.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nupPag, "Numero de Pago")
        Me.nupPag.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(64, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 16)
        Me.Label22.TabIndex = 114
        Me.Label22.Text = "Pago"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Numero de pago")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(32, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "Dep"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Departamento")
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
        Me.cmnuDep.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConDep, Me.mnuAltDep})
        '
        'mnuConDep
        '
        Me.mnuConDep.Index = 0
        Me.mnuConDep.Text = "&Consultar departamentos"
        '
        'mnuAltDep
        '
        Me.mnuAltDep.Index = 1
        Me.mnuAltDep.Text = "&Alta de departamentos"
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(56, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 16)
        Me.Label14.TabIndex = 109
        Me.Label14.Text = "Pue"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Puesto")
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
        Me.cmnuPue.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPue, Me.mnuAltPue})
        '
        'mnuConPue
        '
        Me.mnuConPue.Index = 0
        Me.mnuConPue.Text = "&Consultar puestos"
        '
        'mnuAltPue
        '
        Me.mnuAltPue.Index = 1
        Me.mnuAltPue.Text = "&Alta de puestos"
        '
        'txtCon
        '
        Me.txtCon.ContextMenu = Me.cmnuCon
        Me.txtCon.Location = New System.Drawing.Point(80, 24)
        Me.txtCon.MaxLength = 2
        Me.txtCon.Name = "txtCon"
        Me.txtCon.Size = New System.Drawing.Size(34, 20)
        Me.txtCon.TabIndex = 3
        Me.txtCon.Text = "99"
        Me.txtCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCon, "Concepto. Clic derecho para consultar.")
        '
        'cmnuCon
        '
        Me.cmnuCon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon, Me.mnuAltCon, Me.MenuItem2, Me.mnuAltPre, Me.mnuAltAho, Me.MenuItem5, Me.mnuCalcFiniquito, Me.MenuItem7})
        '
        'mnuConCon
        '
        Me.mnuConCon.Index = 0
        Me.mnuConCon.Text = "&Consultar conceptos"
        '
        'mnuAltCon
        '
        Me.mnuAltCon.Index = 1
        Me.mnuAltCon.Text = "&Alta de conceptos"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnuAltPre
        '
        Me.mnuAltPre.Index = 3
        Me.mnuAltPre.Text = "Alta de &préstamos"
        '
        'mnuAltAho
        '
        Me.mnuAltAho.Index = 4
        Me.mnuAltAho.Text = "Alta de a&horros"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 5
        Me.MenuItem5.Text = "-"
        '
        'mnuCalcFiniquito
        '
        Me.mnuCalcFiniquito.Index = 6
        Me.mnuCalcFiniquito.Text = "Calcular &Finiquito"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 7
        Me.MenuItem7.Text = "-"
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(80, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 16)
        Me.Label16.TabIndex = 112
        Me.Label16.Text = "Con"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Concepto")
        '
        'lblDes
        '
        Me.lblDes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDes.Location = New System.Drawing.Point(114, 24)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Size = New System.Drawing.Size(462, 20)
        Me.lblDes.TabIndex = 113
        Me.lblDes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes, "Descripción del Concepto")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(576, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(64, 16)
        Me.Label17.TabIndex = 115
        Me.Label17.Text = "Cantidad"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Cantidad")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(640, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 16)
        Me.Label19.TabIndex = 116
        Me.Label19.Text = "Unidad"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Unidad")
        '
        'lblUni
        '
        Me.lblUni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUni.Location = New System.Drawing.Point(640, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(56, 20)
        Me.lblUni.TabIndex = 117
        Me.lblUni.Text = "DIAS"
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(450, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 16)
        Me.Label23.TabIndex = 115
        Me.Label23.Text = "Pue"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Puesto")
        '
        'lblPue
        '
        Me.lblPue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPue.Location = New System.Drawing.Point(450, 24)
        Me.lblPue.Name = "lblPue"
        Me.lblPue.Size = New System.Drawing.Size(32, 20)
        Me.lblPue.TabIndex = 116
        Me.lblPue.Text = "999"
        Me.lblPue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPue, "Puesto")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(696, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 16)
        Me.Label24.TabIndex = 118
        Me.Label24.Text = "Factor"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label24, "Factor")
        '
        'lblFac
        '
        Me.lblFac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFac.Location = New System.Drawing.Point(696, 24)
        Me.lblFac.Name = "lblFac"
        Me.lblFac.Size = New System.Drawing.Size(48, 20)
        Me.lblFac.TabIndex = 119
        Me.lblFac.Text = "99.9999"
        Me.lblFac.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFac, "factor")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Percepciones", "Deducciones"})
        Me.cmbTip.Location = New System.Drawing.Point(64, 8)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(106, 21)
        Me.cmbTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de concepto:  Ingresos / Deducciones")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(8, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 21)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Concepto"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label21, "Tipo de concepto: Ingresos / Deducciones")
        '
        'lblDesCla
        '
        Me.lblDesCla.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDesCla.Location = New System.Drawing.Point(40, 24)
        Me.lblDesCla.Name = "lblDesCla"
        Me.lblDesCla.Size = New System.Drawing.Size(186, 20)
        Me.lblDesCla.TabIndex = 110
        Me.lblDesCla.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesCla, "Clasificación")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(40, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(186, 16)
        Me.Label26.TabIndex = 111
        Me.Label26.Text = "Clasificación"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Clasificación")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(258, 8)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(192, 16)
        Me.Label25.TabIndex = 113
        Me.Label25.Text = "Departamento"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Departamento")
        '
        'lblDesDep
        '
        Me.lblDesDep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDesDep.Location = New System.Drawing.Point(258, 24)
        Me.lblDesDep.Name = "lblDesDep"
        Me.lblDesDep.Size = New System.Drawing.Size(192, 20)
        Me.lblDesDep.TabIndex = 112
        Me.lblDesDep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesDep, "Departamento")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(482, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(192, 16)
        Me.Label27.TabIndex = 118
        Me.Label27.Text = "Puesto"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Puesto")
        '
        'lblDesPue
        '
        Me.lblDesPue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDesPue.Location = New System.Drawing.Point(482, 24)
        Me.lblDesPue.Name = "lblDesPue"
        Me.lblDesPue.Size = New System.Drawing.Size(192, 20)
        Me.lblDesPue.TabIndex = 117
        Me.lblDesPue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesPue, "Puesto")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(112, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "De fecha"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Nomina del")
        '
        'dtpFec1
        '
        Me.dtpFec1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec1.Location = New System.Drawing.Point(112, 24)
        Me.dtpFec1.Name = "dtpFec1"
        Me.dtpFec1.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFec1, "Fecha inicial")
        Me.dtpFec1.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFec2
        '
        Me.dtpFec2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec2.Location = New System.Drawing.Point(200, 24)
        Me.dtpFec2.Name = "dtpFec2"
        Me.dtpFec2.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFec2, "Fecha final")
        Me.dtpFec2.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(610, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "Integrado"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Sueldo integrado")
        '
        'lblInt
        '
        Me.lblInt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInt.Location = New System.Drawing.Point(610, 24)
        Me.lblInt.Name = "lblInt"
        Me.lblInt.Size = New System.Drawing.Size(64, 20)
        Me.lblInt.TabIndex = 116
        Me.lblInt.Text = "999,999.99"
        Me.lblInt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblInt, "Sueldo diario")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(514, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(32, 16)
        Me.Label28.TabIndex = 117
        Me.Label28.Text = "Base"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label28, "Base de Sueldo")
        '
        'lblBas
        '
        Me.lblBas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBas.Location = New System.Drawing.Point(514, 24)
        Me.lblBas.Name = "lblBas"
        Me.lblBas.Size = New System.Drawing.Size(32, 20)
        Me.lblBas.TabIndex = 118
        Me.lblBas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblBas, "Base para Sueldo: Puesto, Personal.")
        '
        'txtCan
        '
        Me.txtCan.Location = New System.Drawing.Point(576, 24)
        Me.txtCan.Name = "txtCan"
        Me.txtCan.Size = New System.Drawing.Size(64, 20)
        Me.txtCan.TabIndex = 120
        Me.txtCan.Text = "999,999.99"
        Me.txtCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan, "Cantidad")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(8, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 24)
        Me.Label10.TabIndex = 103
        Me.Label10.Text = "NETO A PAGAR"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "Neto a Pagar")
        '
        'btnCalcDed
        '
        Me.btnCalcDed.Image = CType(resources.GetObject("btnCalcDed.Image"), System.Drawing.Image)
        Me.btnCalcDed.Location = New System.Drawing.Point(232, 198)
        Me.btnCalcDed.Name = "btnCalcDed"
        Me.btnCalcDed.Size = New System.Drawing.Size(26, 26)
        Me.btnCalcDed.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.btnCalcDed, "Calcular deducciones")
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
        Me.ToolTip1.SetToolTip(Me.txtCve, "Folio de Nómina")
        '
        'cmnuConNom
        '
        Me.cmnuConNom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConNom, Me.mnuAltNom})
        '
        'mnuConNom
        '
        Me.mnuConNom.Index = 0
        Me.mnuConNom.Text = "&Consultar PreNóminas"
        '
        'mnuAltNom
        '
        Me.mnuAltNom.Index = 1
        Me.mnuAltNom.Text = "&Alta de nominas"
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
        Me.ToolTip1.SetToolTip(Me.Label11, "Folio de Nómina")
        '
        'btnEmp
        '
        Me.btnEmp.Image = CType(resources.GetObject("btnEmp.Image"), System.Drawing.Image)
        Me.btnEmp.Location = New System.Drawing.Point(8, 110)
        Me.btnEmp.Name = "btnEmp"
        Me.btnEmp.Size = New System.Drawing.Size(24, 24)
        Me.btnEmp.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.btnEmp, "Nuevo Empleado")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 651)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(894, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblNumEmp
        '
        Me.lblNumEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumEmp.ForeColor = System.Drawing.Color.Red
        Me.lblNumEmp.Location = New System.Drawing.Point(8, 24)
        Me.lblNumEmp.Name = "lblNumEmp"
        Me.lblNumEmp.Size = New System.Drawing.Size(42, 20)
        Me.lblNumEmp.TabIndex = 110
        Me.lblNumEmp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNumEmp, "Empleados en PreNómina")
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(8, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(42, 16)
        Me.Label32.TabIndex = 111
        Me.Label32.Text = "Emp"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label32, "Empleados en PreNómina")
        '
        'chkSn
        '
        Me.chkSn.Location = New System.Drawing.Point(4, 26)
        Me.chkSn.Name = "chkSn"
        Me.chkSn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSn.Size = New System.Drawing.Size(16, 16)
        Me.chkSn.TabIndex = 96
        Me.ToolTip1.SetToolTip(Me.chkSn, "Reporte de Sueldos Netos")
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(3, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(16, 16)
        Me.Label30.TabIndex = 131
        Me.Label30.Text = "N"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label30, "Reporte de Sueldos Netos")
        '
        'chkBorTod
        '
        Me.chkBorTod.Location = New System.Drawing.Point(13, 94)
        Me.chkBorTod.Name = "chkBorTod"
        Me.chkBorTod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBorTod.Size = New System.Drawing.Size(16, 16)
        Me.chkBorTod.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.chkBorTod, "Borrar todos los empleados de  la prenómina")
        '
        'chkNoIngMes
        '
        Me.chkNoIngMes.Location = New System.Drawing.Point(3, 26)
        Me.chkNoIngMes.Name = "chkNoIngMes"
        Me.chkNoIngMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoIngMes.Size = New System.Drawing.Size(16, 16)
        Me.chkNoIngMes.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.chkNoIngMes, "No incluir ingresos anteriores en el mes para Ispt")
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Location = New System.Drawing.Point(3, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(16, 16)
        Me.Label31.TabIndex = 131
        Me.Label31.Text = "I"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label31, "No incluir ingresos anteriores en el mes para Ispt")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtpFec1)
        Me.GroupBox1.Controls.Add(Me.dtpFec2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbTab)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(88, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 48)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(200, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "A fecha"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(10, 619)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 33
        Me.PicLogo.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtCan)
        Me.GroupBox9.Controls.Add(Me.lblFac)
        Me.GroupBox9.Controls.Add(Me.Label24)
        Me.GroupBox9.Controls.Add(Me.lblUni)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.lblDes)
        Me.GroupBox9.Controls.Add(Me.Label16)
        Me.GroupBox9.Controls.Add(Me.txtCon)
        Me.GroupBox9.Controls.Add(Me.txtPue)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.txtDep)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.txtUnit)
        Me.GroupBox9.Controls.Add(Me.txtSub)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtCla)
        Me.GroupBox9.Location = New System.Drawing.Point(40, 224)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(816, 48)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 184)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(880, 8)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.lblInt)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.lblSue)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.lblEmp)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.txtEmp)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.nupPag)
        Me.GroupBox5.Controls.Add(Me.lblBas)
        Me.GroupBox5.Location = New System.Drawing.Point(40, 88)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(682, 48)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.lblDesPue)
        Me.GroupBox6.Controls.Add(Me.Label25)
        Me.GroupBox6.Controls.Add(Me.lblDesDep)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Controls.Add(Me.lblDesCla)
        Me.GroupBox6.Controls.Add(Me.lblCla)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.lblDep)
        Me.GroupBox6.Controls.Add(Me.lblPue)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Location = New System.Drawing.Point(40, 136)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(682, 48)
        Me.GroupBox6.TabIndex = 110
        Me.GroupBox6.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.cmbTip)
        Me.GroupBox4.Location = New System.Drawing.Point(40, 192)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(186, 32)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(720, 8)
        Me.GroupBox7.TabIndex = 119
        Me.GroupBox7.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtCve)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label10)
        Me.GroupBox12.Controls.Add(Me.lblTotNom)
        Me.GroupBox12.Location = New System.Drawing.Point(626, 611)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(264, 40)
        Me.GroupBox12.TabIndex = 122
        Me.GroupBox12.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(496, 39)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(224, 38)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 111
        Me.PictureBox1.TabStop = False
        '
        'grdNomPro
        '
        Me.grdNomPro.DataMember = ""
        Me.grdNomPro.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdNomPro.Location = New System.Drawing.Point(114, 619)
        Me.grdNomPro.Name = "grdNomPro"
        Me.grdNomPro.Size = New System.Drawing.Size(24, 24)
        Me.grdNomPro.TabIndex = 124
        Me.grdNomPro.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdNomPro.Visible = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdNomPro
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tblNomPro"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label32)
        Me.GroupBox11.Controls.Add(Me.lblNumEmp)
        Me.GroupBox11.Location = New System.Drawing.Point(384, 32)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(56, 48)
        Me.GroupBox11.TabIndex = 127
        Me.GroupBox11.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(138, 619)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.Size = New System.Drawing.Size(24, 24)
        Me.grdEmp.TabIndex = 128
        Me.grdEmp.Visible = False
        '
        'grdSueNet
        '
        Me.grdSueNet.DataMember = ""
        Me.grdSueNet.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSueNet.Location = New System.Drawing.Point(162, 619)
        Me.grdSueNet.Name = "grdSueNet"
        Me.grdSueNet.Size = New System.Drawing.Size(24, 24)
        Me.grdSueNet.TabIndex = 129
        Me.grdSueNet.Visible = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.chkSn)
        Me.GroupBox13.Controls.Add(Me.Label30)
        Me.GroupBox13.Location = New System.Drawing.Point(440, 32)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(24, 48)
        Me.GroupBox13.TabIndex = 130
        Me.GroupBox13.TabStop = False
        '
        'grdNomPro2
        '
        Me.grdNomPro2.DataMember = ""
        Me.grdNomPro2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdNomPro2.Location = New System.Drawing.Point(185, 619)
        Me.grdNomPro2.Name = "grdNomPro2"
        Me.grdNomPro2.Size = New System.Drawing.Size(24, 24)
        Me.grdNomPro2.TabIndex = 131
        Me.grdNomPro2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        Me.grdNomPro2.Visible = False
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.grdNomPro2
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tblNomPro2"
        Me.DataGridTableStyle3.ReadOnly = True
        '
        'fraNoIngMes
        '
        Me.fraNoIngMes.Controls.Add(Me.Label31)
        Me.fraNoIngMes.Controls.Add(Me.chkNoIngMes)
        Me.fraNoIngMes.Location = New System.Drawing.Point(466, 32)
        Me.fraNoIngMes.Name = "fraNoIngMes"
        Me.fraNoIngMes.Size = New System.Drawing.Size(24, 48)
        Me.fraNoIngMes.TabIndex = 134
        Me.fraNoIngMes.TabStop = False
        '
        'chkAgu
        '
        Me.chkAgu.AutoSize = True
        Me.chkAgu.Location = New System.Drawing.Point(225, 625)
        Me.chkAgu.Name = "chkAgu"
        Me.chkAgu.Size = New System.Drawing.Size(73, 17)
        Me.chkAgu.TabIndex = 135
        Me.chkAgu.Text = "Aguinaldo"
        Me.ToolTip1.SetToolTip(Me.chkAgu, "Aguinaldo cálculo especial")
        Me.chkAgu.UseVisualStyleBackColor = True
        '
        'frmNom_CalcularNomina
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(894, 667)
        Me.Controls.Add(Me.chkAgu)
        Me.Controls.Add(Me.fraNoIngMes)
        Me.Controls.Add(Me.chkBorTod)
        Me.Controls.Add(Me.grdNomPro2)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.grdSueNet)
        Me.Controls.Add(Me.grdEmp)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.grdNomPro)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.btnEmp)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.btnCalcDed)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.picEmp)
        Me.Controls.Add(Me.GroupBox7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_CalcularNomina"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Calcular PreNómina de empleados"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.fraSub.ResumeLayout(False)
        Me.fraSub.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupPag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNomPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSueNet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        CType(Me.grdNomPro2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraNoIngMes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
