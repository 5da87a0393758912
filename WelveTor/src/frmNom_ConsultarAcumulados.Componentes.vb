Partial Public Class frmNom_ConsultarAcumulados
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Inicializar componentes
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarAcumulados))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Generar = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkRepImg = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkRepCom = New System.Windows.Forms.CheckBox
        Me.chkRepCla = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPue = New System.Windows.Forms.TextBox
        Me.cmnuPue = New System.Windows.Forms.ContextMenu
        Me.mnuConPue = New System.Windows.Forms.MenuItem
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDep = New System.Windows.Forms.TextBox
        Me.cmnuDep = New System.Windows.Forms.ContextMenu
        Me.mnuConDep = New System.Windows.Forms.MenuItem
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCla = New System.Windows.Forms.TextBox
        Me.cmnuCla = New System.Windows.Forms.ContextMenu
        Me.mnuConCla = New System.Windows.Forms.MenuItem
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbNom = New System.Windows.Forms.ComboBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuConGpo = New System.Windows.Forms.MenuItem
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.chkRes = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.cmsEmp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chkImpDir = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkTodDep = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmsCon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkRepDet = New System.Windows.Forms.CheckBox
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu
        Me.mnuConNom = New System.Windows.Forms.MenuItem
        Me.fraNom = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdEmp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ClaveN = New DataGridTextBoxColumnNoActiveCell()
        Me.RfcN = New DataGridTextBoxColumnNoActiveCell()
        Me.NombreN = New DataGridTextBoxColumnNoActiveCell()
        Me.ImssN = New DataGridTextBoxColumnNoActiveCell()
        Me.CurpN = New DataGridTextBoxColumnNoActiveCell()
        Me.ClaCon = New DataGridTextBoxColumnNoActiveCell()
        Me.DeptoN = New DataGridTextBoxColumnNoActiveCell()
        Me.PuestoN = New DataGridTextBoxColumnNoActiveCell()
        Me.GrupoN = New DataGridTextBoxColumnNoActiveCell()
        Me.FecIngN = New DataGridTextBoxColumnNoActiveCell()
        Me.SueDia = New DataGridTextBoxColumnNoActiveCell()
        Me.SuelInt = New DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraFil = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.fraRes = New System.Windows.Forms.GroupBox
        Me.fraImp = New System.Windows.Forms.GroupBox
        Me.grdDep = New System.Windows.Forms.DataGrid
        Me.grdIngr = New System.Windows.Forms.DataGrid
        Me.grdEgre = New System.Windows.Forms.DataGrid
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdEmp3 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.chkGE = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmsEmp.SuspendLayout()
        Me.cmsCon.SuspendLayout()
        Me.fraNom.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFil.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraFec.SuspendLayout()
        Me.fraRes.SuspendLayout()
        Me.fraImp.SuspendLayout()
        CType(Me.grdDep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdIngr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEgre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdEmp3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.Generar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(957, 28)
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
        Me.Imprimir.ToolTipText = "Imprimir"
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
        Me.Generar.Visible = False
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
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(46, 25)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(80, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "C"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Catálogo completo de empleados")
        '
        'chkRepImg
        '
        Me.chkRepImg.Location = New System.Drawing.Point(20, 24)
        Me.chkRepImg.Name = "chkRepImg"
        Me.chkRepImg.Size = New System.Drawing.Size(16, 16)
        Me.chkRepImg.TabIndex = 69
        Me.chkRepImg.Text = "Catálogo con foto del empleado"
        Me.ToolTip1.SetToolTip(Me.chkRepImg, "Catálogo con foto del empleado")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(19, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "F"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Catálogo con foto del empleado")
        '
        'chkRepCom
        '
        Me.chkRepCom.Location = New System.Drawing.Point(4, 24)
        Me.chkRepCom.Name = "chkRepCom"
        Me.chkRepCom.Size = New System.Drawing.Size(16, 16)
        Me.chkRepCom.TabIndex = 69
        Me.chkRepCom.Text = "Catálogo completo de empleados"
        Me.ToolTip1.SetToolTip(Me.chkRepCom, "Catálogo completo de empleados")
        '
        'chkRepCla
        '
        Me.chkRepCla.Location = New System.Drawing.Point(35, 24)
        Me.chkRepCla.Name = "chkRepCla"
        Me.chkRepCla.Size = New System.Drawing.Size(16, 16)
        Me.chkRepCla.TabIndex = 71
        Me.chkRepCla.Text = "Catálogo con foto del empleado"
        Me.ToolTip1.SetToolTip(Me.chkRepCla, "Catálogo con clasificaciones")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(35, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "D"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Catálogo con clasificaciones")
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
        Me.Label8.Location = New System.Drawing.Point(4, 8)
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
        Me.cmbNom.Location = New System.Drawing.Point(4, 24)
        Me.cmbNom.Name = "cmbNom"
        Me.cmbNom.Size = New System.Drawing.Size(80, 21)
        Me.cmbNom.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.cmbNom, "Tipo de nómina")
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
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(3, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(91, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(957, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'chkRes
        '
        Me.chkRes.Location = New System.Drawing.Point(6, 24)
        Me.chkRes.Name = "chkRes"
        Me.chkRes.Size = New System.Drawing.Size(16, 16)
        Me.chkRes.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkRes, "Resúmen por concepto")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(5, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 68
        Me.Label10.Text = "R"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Resúmen por concepto")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(18, 595)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 126
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de empleados")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(6, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 120
        Me.Label16.Text = "Emp"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Empleado")
        '
        'txtEmp
        '
        Me.txtEmp.ContextMenuStrip = Me.cmsEmp
        Me.txtEmp.Location = New System.Drawing.Point(6, 25)
        Me.txtEmp.MaxLength = 5
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(40, 20)
        Me.txtEmp.TabIndex = 119
        Me.txtEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Clic derecho para consultar empleados")
        '
        'cmsEmp
        '
        Me.cmsEmp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarEmpleadosToolStripMenuItem})
        Me.cmsEmp.Name = "cmsEmp"
        Me.cmsEmp.Size = New System.Drawing.Size(187, 26)
        '
        'ConsultarEmpleadosToolStripMenuItem
        '
        Me.ConsultarEmpleadosToolStripMenuItem.Name = "ConsultarEmpleadosToolStripMenuItem"
        Me.ConsultarEmpleadosToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConsultarEmpleadosToolStripMenuItem.Text = "&Consultar empleados"
        '
        'chkImpDir
        '
        Me.chkImpDir.Location = New System.Drawing.Point(20, 24)
        Me.chkImpDir.Name = "chkImpDir"
        Me.chkImpDir.Size = New System.Drawing.Size(16, 16)
        Me.chkImpDir.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.chkImpDir, "No exhibir.  Imprimir directamente.")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(19, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 16)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "E"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "No exhibir.  Imprimir directamente.")
        '
        'chkTodDep
        '
        Me.chkTodDep.Location = New System.Drawing.Point(4, 24)
        Me.chkTodDep.Name = "chkTodDep"
        Me.chkTodDep.Size = New System.Drawing.Size(16, 16)
        Me.chkTodDep.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.chkTodDep, "Todos los departamentos")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(3, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 16)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "D"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Todos los departamentos")
        '
        'txtCve
        '
        Me.txtCve.ContextMenuStrip = Me.cmsCon
        Me.txtCve.Location = New System.Drawing.Point(40, 24)
        Me.txtCve.MaxLength = 2
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(24, 20)
        Me.txtCve.TabIndex = 4
        Me.txtCve.Text = "99"
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCve, "Clic derecho para consultar conceptos")
        '
        'cmsCon
        '
        Me.cmsCon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.cmsCon.Name = "cmsCon"
        Me.cmsCon.Size = New System.Drawing.Size(184, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem2.Text = "&Consultar conceptos"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(40, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "Con"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Concepto de ahorro")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 113
        Me.Label20.Text = "Tip"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "0=Ingreso  1=Deduccion")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"0", "1"})
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(32, 21)
        Me.cmbTip.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.cmbTip, "0=Ingreso  1=Deduccion")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(64, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 122
        Me.Label13.Text = "D"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Reporte detalle")
        Me.Label13.Visible = False
        '
        'chkRepDet
        '
        Me.chkRepDet.Location = New System.Drawing.Point(65, 25)
        Me.chkRepDet.Name = "chkRepDet"
        Me.chkRepDet.Size = New System.Drawing.Size(16, 16)
        Me.chkRepDet.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.chkRepDet, "Reporte detalle")
        Me.chkRepDet.Visible = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Items.AddRange(New Object() {"Activos", "Bajas", "Todos"})
        Me.cmbTipo.Location = New System.Drawing.Point(4, 24)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(61, 21)
        Me.cmbTipo.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo de empleado")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(4, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 16)
        Me.Label15.TabIndex = 138
        Me.Label15.Text = "Tipo"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Tipo de empleado")
        '
        'cmnuConNom
        '
        Me.cmnuConNom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConNom})
        '
        'mnuConNom
        '
        Me.mnuConNom.Index = 0
        Me.mnuConNom.Text = "&Consultar Nóminas"
        '
        'fraNom
        '
        Me.fraNom.Controls.Add(Me.Label16)
        Me.fraNom.Controls.Add(Me.txtEmp)
        Me.fraNom.Controls.Add(Me.Label2)
        Me.fraNom.Controls.Add(Me.txtNombre)
        Me.fraNom.Location = New System.Drawing.Point(819, 598)
        Me.fraNom.Name = "fraNom"
        Me.fraNom.Size = New System.Drawing.Size(133, 48)
        Me.fraNom.TabIndex = 0
        Me.fraNom.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(46, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(10, 614)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdEmp)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 560)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.CaptionForeColor = System.Drawing.Color.White
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(8, 16)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(928, 538)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveN, Me.RfcN, Me.NombreN, Me.ImssN, Me.CurpN, Me.ClaCon, Me.DeptoN, Me.PuestoN, Me.GrupoN, Me.FecIngN, Me.SueDia, Me.SuelInt})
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
        'RfcN
        '
        Me.RfcN.Format = ""
        Me.RfcN.FormatInfo = Nothing
        Me.RfcN.HeaderText = "     Rfc"
        Me.RfcN.MappingName = "aRfc"
        Me.RfcN.NullText = ""
        Me.RfcN.ReadOnly = True
        Me.RfcN.Width = 110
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
        Me.CurpN.Width = 120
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
        'FecIngN
        '
        Me.FecIngN.Format = ""
        Me.FecIngN.FormatInfo = Nothing
        Me.FecIngN.HeaderText = "Fec Ingreso"
        Me.FecIngN.MappingName = "aFecIng"
        Me.FecIngN.NullText = ""
        Me.FecIngN.ReadOnly = True
        Me.FecIngN.Width = 70
        '
        'SueDia
        '
        Me.SueDia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueDia.Format = "#,##0.00"
        Me.SueDia.FormatInfo = Nothing
        Me.SueDia.HeaderText = "Sueldo Diario  ."
        Me.SueDia.MappingName = "aSueDia"
        Me.SueDia.NullText = ""
        Me.SueDia.ReadOnly = True
        Me.SueDia.Width = 95
        '
        'SuelInt
        '
        Me.SuelInt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SuelInt.Format = "#,##0.00"
        Me.SuelInt.FormatInfo = Nothing
        Me.SuelInt.HeaderText = "Sueldo Integrado  ."
        Me.SuelInt.MappingName = "aSueInt"
        Me.SuelInt.NullText = ""
        Me.SuelInt.ReadOnly = True
        Me.SuelInt.Width = 95
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkRepCla)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.chkRepCom)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.chkRepImg)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(109, 598)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(55, 48)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraFil
        '
        Me.fraFil.Controls.Add(Me.txtGpo)
        Me.fraFil.Controls.Add(Me.Label7)
        Me.fraFil.Controls.Add(Me.txtPue)
        Me.fraFil.Controls.Add(Me.Label14)
        Me.fraFil.Controls.Add(Me.txtDep)
        Me.fraFil.Controls.Add(Me.Label6)
        Me.fraFil.Controls.Add(Me.Label9)
        Me.fraFil.Controls.Add(Me.txtCla)
        Me.fraFil.Location = New System.Drawing.Point(698, 598)
        Me.fraFil.Name = "fraFil"
        Me.fraFil.Size = New System.Drawing.Size(120, 48)
        Me.fraFil.TabIndex = 2
        Me.fraFil.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbNom)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Location = New System.Drawing.Point(166, 598)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(90, 48)
        Me.GroupBox5.TabIndex = 71
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Visible = False
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(485, 598)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(184, 48)
        Me.fraFec.TabIndex = 1
        Me.fraFec.TabStop = False
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(3, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(91, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "A fecha"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraRes
        '
        Me.fraRes.Controls.Add(Me.chkRes)
        Me.fraRes.Controls.Add(Me.Label10)
        Me.fraRes.Location = New System.Drawing.Point(416, 598)
        Me.fraRes.Name = "fraRes"
        Me.fraRes.Size = New System.Drawing.Size(25, 48)
        Me.fraRes.TabIndex = 125
        Me.fraRes.TabStop = False
        '
        'fraImp
        '
        Me.fraImp.Controls.Add(Me.chkTodDep)
        Me.fraImp.Controls.Add(Me.Label17)
        Me.fraImp.Controls.Add(Me.Label18)
        Me.fraImp.Controls.Add(Me.chkImpDir)
        Me.fraImp.Location = New System.Drawing.Point(443, 598)
        Me.fraImp.Name = "fraImp"
        Me.fraImp.Size = New System.Drawing.Size(40, 48)
        Me.fraImp.TabIndex = 127
        Me.fraImp.TabStop = False
        '
        'grdDep
        '
        Me.grdDep.DataMember = ""
        Me.grdDep.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDep.Location = New System.Drawing.Point(64, 594)
        Me.grdDep.Name = "grdDep"
        Me.grdDep.Size = New System.Drawing.Size(10, 16)
        Me.grdDep.TabIndex = 132
        Me.grdDep.Visible = False
        '
        'grdIngr
        '
        Me.grdIngr.DataMember = ""
        Me.grdIngr.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdIngr.Location = New System.Drawing.Point(75, 594)
        Me.grdIngr.Name = "grdIngr"
        Me.grdIngr.Size = New System.Drawing.Size(11, 15)
        Me.grdIngr.TabIndex = 133
        Me.grdIngr.Visible = False
        '
        'grdEgre
        '
        Me.grdEgre.DataMember = ""
        Me.grdEgre.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEgre.Location = New System.Drawing.Point(86, 594)
        Me.grdEgre.Name = "grdEgre"
        Me.grdEgre.Size = New System.Drawing.Size(11, 15)
        Me.grdEgre.TabIndex = 134
        Me.grdEgre.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkRepDet)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.cmbTip)
        Me.GroupBox4.Controls.Add(Me.txtCve)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Location = New System.Drawing.Point(330, 598)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(84, 48)
        Me.GroupBox4.TabIndex = 135
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Visible = False
        '
        'grdEmp3
        '
        Me.grdEmp3.DataMember = ""
        Me.grdEmp3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp3.Location = New System.Drawing.Point(98, 594)
        Me.grdEmp3.Name = "grdEmp3"
        Me.grdEmp3.Size = New System.Drawing.Size(11, 15)
        Me.grdEmp3.TabIndex = 137
        Me.grdEmp3.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdEmp3.Visible = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdEmp3
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabEmp3"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbTipo)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Location = New System.Drawing.Point(258, 598)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(70, 48)
        Me.GroupBox2.TabIndex = 140
        Me.GroupBox2.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkGE)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Location = New System.Drawing.Point(672, 598)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(25, 48)
        Me.GroupBox6.TabIndex = 141
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Visible = False
        '
        'chkGE
        '
        Me.chkGE.Location = New System.Drawing.Point(6, 24)
        Me.chkGE.Name = "chkGE"
        Me.chkGE.Size = New System.Drawing.Size(16, 16)
        Me.chkGE.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkGE, "Acumulados por concepto exhibiendo gravado y exento")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(5, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(16, 16)
        Me.Label19.TabIndex = 68
        Me.Label19.Text = "G"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Acumulados por concepto exhibiendo gravado y exento")
        '
        'frmNom_ConsultarAcumulados
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(957, 668)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grdEmp3)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.fraImp)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.grdDep)
        Me.Controls.Add(Me.grdEgre)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.grdIngr)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.fraRes)
        Me.Controls.Add(Me.fraFil)
        Me.Controls.Add(Me.fraNom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarAcumulados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Consultar Acumulados"
        Me.cmsEmp.ResumeLayout(False)
        Me.cmsCon.ResumeLayout(False)
        Me.fraNom.ResumeLayout(False)
        Me.fraNom.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFil.ResumeLayout(False)
        Me.fraFil.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.fraFec.ResumeLayout(False)
        Me.fraRes.ResumeLayout(False)
        Me.fraImp.ResumeLayout(False)
        CType(Me.grdDep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdIngr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEgre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.grdEmp3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
