Partial Public Class frmNom_ConsultarNomCdx
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarNomCdx))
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
        Me.lblDescNom = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu
        Me.mnuConNom = New System.Windows.Forms.MenuItem
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuConGpo = New System.Windows.Forms.MenuItem
        Me.Label7 = New System.Windows.Forms.Label
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.chk1000 = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkBan = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.chkSoloRes = New System.Windows.Forms.CheckBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbOpcRep = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.cmsEmp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chkTodDep = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkImpDir = New System.Windows.Forms.CheckBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.chkHoj = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.nupEmp = New System.Windows.Forms.NumericUpDown
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdEmp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ClaveN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.RfcN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.NombreN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.ImssN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.CurpN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.ClaCon = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.DeptoN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.PuestoN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.GrupoN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.FecNacN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.EdadN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.CiudEdoNacN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.SexoN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.EdoCivN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.FecIngN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.AntiguedadN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.fra1000 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.grdEmpRes = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.grdDep = New System.Windows.Forms.DataGrid
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.fraHoj = New System.Windows.Forms.GroupBox
        Me.cmsEmp.SuspendLayout()
        CType(Me.nupEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.fra1000.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdEmpRes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.fraHoj.SuspendLayout()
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
        Me.tbaPrincipal.Size = New System.Drawing.Size(958, 28)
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
        Me.txtNombre.Size = New System.Drawing.Size(192, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "C"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Catálogo completo de empleados")
        '
        'chkRepImg
        '
        Me.chkRepImg.Location = New System.Drawing.Point(21, 24)
        Me.chkRepImg.Name = "chkRepImg"
        Me.chkRepImg.Size = New System.Drawing.Size(16, 16)
        Me.chkRepImg.TabIndex = 69
        Me.chkRepImg.Text = "Catálogo con foto del empleado"
        Me.ToolTip1.SetToolTip(Me.chkRepImg, "Catálogo con foto del empleado")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(20, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "F"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Catálogo con foto del empleado")
        '
        'chkRepCom
        '
        Me.chkRepCom.Location = New System.Drawing.Point(5, 24)
        Me.chkRepCom.Name = "chkRepCom"
        Me.chkRepCom.Size = New System.Drawing.Size(16, 16)
        Me.chkRepCom.TabIndex = 69
        Me.chkRepCom.Text = "Catálogo completo de empleados"
        Me.ToolTip1.SetToolTip(Me.chkRepCom, "Catálogo completo de empleados")
        '
        'chkRepCla
        '
        Me.chkRepCla.Location = New System.Drawing.Point(36, 24)
        Me.chkRepCla.Name = "chkRepCla"
        Me.chkRepCla.Size = New System.Drawing.Size(16, 16)
        Me.chkRepCla.TabIndex = 71
        Me.chkRepCla.Text = "Catálogo con foto del empleado"
        Me.ToolTip1.SetToolTip(Me.chkRepCla, "Catálogo con clasificaciones")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(36, 8)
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
        'lblDescNom
        '
        Me.lblDescNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescNom.Location = New System.Drawing.Point(64, 24)
        Me.lblDescNom.Name = "lblDescNom"
        Me.lblDescNom.Size = New System.Drawing.Size(662, 20)
        Me.lblDescNom.TabIndex = 124
        Me.lblDescNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescNom, "Descripción de la nómina")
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
        Me.mnuConNom.Text = "&Consultar Nóminas"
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
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(958, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'chk1000
        '
        Me.chk1000.Location = New System.Drawing.Point(5, 24)
        Me.chk1000.Name = "chk1000"
        Me.chk1000.Size = New System.Drawing.Size(16, 16)
        Me.chk1000.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chk1000, "Incluir billetes de 1000 pesos")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(4, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(16, 16)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "I"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Incluir billetes de 1000 pesos")
        '
        'chkBan
        '
        Me.chkBan.Location = New System.Drawing.Point(20, 24)
        Me.chkBan.Name = "chkBan"
        Me.chkBan.Size = New System.Drawing.Size(16, 16)
        Me.chkBan.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.chkBan, "Reporte para el Banco")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(20, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 70
        Me.Label10.Text = "B"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Reporte para el Banco")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 591)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 126
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de empleados")
        '
        'chkSoloRes
        '
        Me.chkSoloRes.Location = New System.Drawing.Point(5, 24)
        Me.chkSoloRes.Name = "chkSoloRes"
        Me.chkSoloRes.Size = New System.Drawing.Size(15, 16)
        Me.chkSoloRes.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkSoloRes, "Sólo resúmen")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(4, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 16)
        Me.Label15.TabIndex = 68
        Me.Label15.Text = "R"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Sólo resúmen")
        '
        'cmbOpcRep
        '
        Me.cmbOpcRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpcRep.Items.AddRange(New Object() {"Con Cuenta Bancaria", "Sin Cuenta Bancaria", "Nómina timbrada", "Todos"})
        Me.cmbOpcRep.Location = New System.Drawing.Point(5, 24)
        Me.cmbOpcRep.Name = "cmbOpcRep"
        Me.cmbOpcRep.Size = New System.Drawing.Size(134, 21)
        Me.cmbOpcRep.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.cmbOpcRep, "Opción de reporte")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(5, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(134, 16)
        Me.Label13.TabIndex = 68
        Me.Label13.Text = "Opción de reporte"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Opción de reporte")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(6, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 118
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
        Me.txtEmp.TabIndex = 117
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
        'chkTodDep
        '
        Me.chkTodDep.Location = New System.Drawing.Point(6, 24)
        Me.chkTodDep.Name = "chkTodDep"
        Me.chkTodDep.Size = New System.Drawing.Size(16, 16)
        Me.chkTodDep.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkTodDep, "Todos los departamentos")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(5, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 16)
        Me.Label17.TabIndex = 68
        Me.Label17.Text = "D"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Todos los departamentos")
        '
        'chkImpDir
        '
        Me.chkImpDir.Location = New System.Drawing.Point(22, 24)
        Me.chkImpDir.Name = "chkImpDir"
        Me.chkImpDir.Size = New System.Drawing.Size(16, 16)
        Me.chkImpDir.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.chkImpDir, "No exhibir.  Imprimir directamente.")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(21, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 16)
        Me.Label18.TabIndex = 70
        Me.Label18.Text = "E"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "No exhibir.  Imprimir directamente.")
        '
        'chkHoj
        '
        Me.chkHoj.Location = New System.Drawing.Point(9, 24)
        Me.chkHoj.Name = "chkHoj"
        Me.chkHoj.Size = New System.Drawing.Size(15, 16)
        Me.chkHoj.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkHoj, "Activar número de empleados por hoja")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(8, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(16, 16)
        Me.Label19.TabIndex = 68
        Me.Label19.Text = "H"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Activar número de empleados por hoja")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(24, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 71
        Me.Label20.Text = "Emp"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Número de empleados por hoja")
        '
        'nupEmp
        '
        Me.nupEmp.Location = New System.Drawing.Point(24, 24)
        Me.nupEmp.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.nupEmp.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nupEmp.Name = "nupEmp"
        Me.nupEmp.Size = New System.Drawing.Size(32, 20)
        Me.nupEmp.TabIndex = 72
        Me.nupEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nupEmp, "Número de empleados por hoja")
        Me.nupEmp.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.txtEmp)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(706, 594)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(246, 48)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(46, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 610)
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
        Me.GroupBox1.Size = New System.Drawing.Size(944, 508)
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
        Me.grdEmp.Size = New System.Drawing.Size(928, 486)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveN, Me.RfcN, Me.NombreN, Me.ImssN, Me.CurpN, Me.ClaCon, Me.DeptoN, Me.PuestoN, Me.GrupoN, Me.FecNacN, Me.EdadN, Me.CiudEdoNacN, Me.SexoN, Me.EdoCivN, Me.FecIngN, Me.AntiguedadN})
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
        Me.GroupBox3.Controls.Add(Me.chkRepCla)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.chkRepCom)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.chkRepImg)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(106, 594)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(54, 48)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Visible = False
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
        Me.GroupBox4.Location = New System.Drawing.Point(517, 594)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbNom)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Location = New System.Drawing.Point(165, 594)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(89, 48)
        Me.GroupBox5.TabIndex = 71
        Me.GroupBox5.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lblDescNom)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.txtCve)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(944, 48)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(64, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(662, 16)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Descripción de la nómina"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fra1000
        '
        Me.fra1000.Controls.Add(Me.chkBan)
        Me.fra1000.Controls.Add(Me.Label10)
        Me.fra1000.Controls.Add(Me.chk1000)
        Me.fra1000.Controls.Add(Me.Label12)
        Me.fra1000.Location = New System.Drawing.Point(474, 594)
        Me.fra1000.Name = "fra1000"
        Me.fra1000.Size = New System.Drawing.Size(40, 48)
        Me.fra1000.TabIndex = 125
        Me.fra1000.TabStop = False
        Me.fra1000.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkSoloRes)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Location = New System.Drawing.Point(405, 594)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(23, 48)
        Me.GroupBox6.TabIndex = 127
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Visible = False
        '
        'grdEmpRes
        '
        Me.grdEmpRes.DataMember = ""
        Me.grdEmpRes.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmpRes.Location = New System.Drawing.Point(62, 591)
        Me.grdEmpRes.Name = "grdEmpRes"
        Me.grdEmpRes.Size = New System.Drawing.Size(16, 16)
        Me.grdEmpRes.TabIndex = 128
        Me.grdEmpRes.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdEmpRes.Visible = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdEmpRes
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabDep"
        '
        'grdDep
        '
        Me.grdDep.DataMember = ""
        Me.grdDep.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDep.Location = New System.Drawing.Point(84, 591)
        Me.grdDep.Name = "grdDep"
        Me.grdDep.Size = New System.Drawing.Size(16, 16)
        Me.grdDep.TabIndex = 131
        Dim DataGridTableStyleDep As New System.Windows.Forms.DataGridTableStyle
        DataGridTableStyleDep.HeaderForeColor = System.Drawing.SystemColors.ControlText
        DataGridTableStyleDep.MappingName = "tabDep"
        Me.grdDep.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {DataGridTableStyleDep})
        Me.grdDep.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmbOpcRep)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Location = New System.Drawing.Point(256, 594)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(145, 48)
        Me.GroupBox7.TabIndex = 129
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkImpDir)
        Me.GroupBox9.Controls.Add(Me.Label18)
        Me.GroupBox9.Controls.Add(Me.chkTodDep)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Location = New System.Drawing.Point(430, 594)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(41, 48)
        Me.GroupBox9.TabIndex = 130
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Visible = False
        '
        'fraHoj
        '
        Me.fraHoj.Controls.Add(Me.nupEmp)
        Me.fraHoj.Controls.Add(Me.Label20)
        Me.fraHoj.Controls.Add(Me.chkHoj)
        Me.fraHoj.Controls.Add(Me.Label19)
        Me.fraHoj.Location = New System.Drawing.Point(640, 594)
        Me.fraHoj.Name = "fraHoj"
        Me.fraHoj.Size = New System.Drawing.Size(62, 48)
        Me.fraHoj.TabIndex = 128
        Me.fraHoj.TabStop = False
        Me.fraHoj.Visible = False
        '
        'frmNom_ConsultarNomCdx
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.grdDep)
        Me.Controls.Add(Me.fraHoj)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.grdEmpRes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.fra1000)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarNomCdx"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Consultar Nomina"
        Me.cmsEmp.ResumeLayout(False)
        CType(Me.nupEmp, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.fra1000.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.grdEmpRes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.fraHoj.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
