<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_ConsultarEmps
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarEmps))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Insertar = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkRepImg = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkRepCom = New System.Windows.Forms.CheckBox()
        Me.chkRepCla = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.cmsGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPue = New System.Windows.Forms.TextBox()
        Me.cmsPue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDep = New System.Windows.Forms.TextBox()
        Me.cmsDep = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarDepartamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCla = New System.Windows.Forms.TextBox()
        Me.cmsCla = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarClasificacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.txtEmp = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.chkSue = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdEmp = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ClaveN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.RfcN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.NombreN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.SatRegCon = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.Cla = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.Dep = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.Pue = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.Gpo = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.DomicilioN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.ExtN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.IntN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.ColN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.CiuEdoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.CpN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.ImgN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.TelN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.EmaN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.ImssN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.CurpN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.ClaCon = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.DeptoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.PuestoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.GrupoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.FecNacN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.EdadN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.CiudEdoNacN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.CuentaBancoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.TrabajoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.PlantaEveN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.TipoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.TurnoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.EmpleadoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.ClasificImssN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.SexoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.EdoCivN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.UnidBaseN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.CantN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.BaseSueldoN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.SueldoPerN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.SueldoIntN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.FecIngN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.AntiguedadN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.StatusBajaN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.FechaBajaN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.FechaModifN = New WelveTor.DataGridTextBoxColumnNoActiveCell()
        Me.cmsGpo.SuspendLayout()
        Me.cmsPue.SuspendLayout()
        Me.cmsDep.SuspendLayout()
        Me.cmsCla.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir})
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
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(107, 25)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombe de empleado")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 68
        Me.Label1.Text = "C"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Catálogo completo de empleados")
        '
        'chkRepImg
        '
        Me.chkRepImg.Location = New System.Drawing.Point(25, 24)
        Me.chkRepImg.Name = "chkRepImg"
        Me.chkRepImg.Size = New System.Drawing.Size(16, 16)
        Me.chkRepImg.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkRepImg, "Catálogo con foto del empleado")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(24, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "F"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Catálogo con foto del empleado")
        '
        'chkRepCom
        '
        Me.chkRepCom.Location = New System.Drawing.Point(9, 24)
        Me.chkRepCom.Name = "chkRepCom"
        Me.chkRepCom.Size = New System.Drawing.Size(16, 16)
        Me.chkRepCom.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.chkRepCom, "Catálogo completo de empleados")
        '
        'chkRepCla
        '
        Me.chkRepCla.Location = New System.Drawing.Point(41, 24)
        Me.chkRepCla.Name = "chkRepCla"
        Me.chkRepCla.Size = New System.Drawing.Size(16, 16)
        Me.chkRepCla.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.chkRepCla, "Catálogo con clasificaciones")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(40, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "D"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Catálogo con con clasificaciones")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenuStrip = Me.cmsGpo
        Me.txtGpo.Location = New System.Drawing.Point(80, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(24, 20)
        Me.txtGpo.TabIndex = 3
        Me.txtGpo.Text = "999"
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Grupo. Clic derecho para consultar.")
        '
        'cmsGpo
        '
        Me.cmsGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarGruposToolStripMenuItem})
        Me.cmsGpo.Name = "ContextMenuStrip1"
        Me.cmsGpo.Size = New System.Drawing.Size(166, 26)
        '
        'ConsultarGruposToolStripMenuItem
        '
        Me.ConsultarGruposToolStripMenuItem.Name = "ConsultarGruposToolStripMenuItem"
        Me.ConsultarGruposToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ConsultarGruposToolStripMenuItem.Text = "&Consultar grupos"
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
        'txtPue
        '
        Me.txtPue.ContextMenuStrip = Me.cmsPue
        Me.txtPue.Location = New System.Drawing.Point(56, 24)
        Me.txtPue.MaxLength = 3
        Me.txtPue.Name = "txtPue"
        Me.txtPue.Size = New System.Drawing.Size(24, 20)
        Me.txtPue.TabIndex = 2
        Me.txtPue.Text = "999"
        Me.txtPue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPue, "Puesto. Clic derecho para consultar.")
        '
        'cmsPue
        '
        Me.cmsPue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPuestosToolStripMenuItem})
        Me.cmsPue.Name = "ContextMenuStrip1"
        Me.cmsPue.Size = New System.Drawing.Size(170, 26)
        '
        'ConsultarPuestosToolStripMenuItem
        '
        Me.ConsultarPuestosToolStripMenuItem.Name = "ConsultarPuestosToolStripMenuItem"
        Me.ConsultarPuestosToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.ConsultarPuestosToolStripMenuItem.Text = "&Consultar puestos"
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
        Me.txtDep.ContextMenuStrip = Me.cmsDep
        Me.txtDep.Location = New System.Drawing.Point(32, 24)
        Me.txtDep.MaxLength = 3
        Me.txtDep.Name = "txtDep"
        Me.txtDep.Size = New System.Drawing.Size(24, 20)
        Me.txtDep.TabIndex = 1
        Me.txtDep.Text = "999"
        Me.txtDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDep, "Departamento. Clic derecho para consultar.")
        '
        'cmsDep
        '
        Me.cmsDep.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarDepartamentosToolStripMenuItem})
        Me.cmsDep.Name = "ContextMenuStrip1"
        Me.cmsDep.Size = New System.Drawing.Size(209, 26)
        '
        'ConsultarDepartamentosToolStripMenuItem
        '
        Me.ConsultarDepartamentosToolStripMenuItem.Name = "ConsultarDepartamentosToolStripMenuItem"
        Me.ConsultarDepartamentosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ConsultarDepartamentosToolStripMenuItem.Text = "&Consultar departamentos"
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
        Me.txtCla.ContextMenuStrip = Me.cmsCla
        Me.txtCla.Location = New System.Drawing.Point(8, 24)
        Me.txtCla.MaxLength = 3
        Me.txtCla.Name = "txtCla"
        Me.txtCla.Size = New System.Drawing.Size(24, 20)
        Me.txtCla.TabIndex = 0
        Me.txtCla.Text = "999"
        Me.txtCla.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCla, "Clasificación.  Clic derecho para consultar.")
        '
        'cmsCla
        '
        Me.cmsCla.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarClasificacionesToolStripMenuItem})
        Me.cmsCla.Name = "cmsCla"
        Me.cmsCla.Size = New System.Drawing.Size(205, 48)
        '
        'ConsultarClasificacionesToolStripMenuItem
        '
        Me.ConsultarClasificacionesToolStripMenuItem.Name = "ConsultarClasificacionesToolStripMenuItem"
        Me.ConsultarClasificacionesToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ConsultarClasificacionesToolStripMenuItem.Text = "&Consultar clasificaciones"
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(17, 605)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 99
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de empleados")
        '
        'txtEmp
        '
        Me.txtEmp.Location = New System.Drawing.Point(67, 25)
        Me.txtEmp.MaxLength = 5
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(40, 20)
        Me.txtEmp.TabIndex = 1
        Me.txtEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Empleado")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(67, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 116
        Me.Label5.Text = "Emp"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Empleado")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(6, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(61, 16)
        Me.Label8.TabIndex = 117
        Me.Label8.Text = "Tipo"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Tipo de empleado")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.FormattingEnabled = True
        Me.cmbTip.Items.AddRange(New Object() {"Activos", "Bajas", "Todos"})
        Me.cmbTip.Location = New System.Drawing.Point(6, 25)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(61, 21)
        Me.cmbTip.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de empleado")
        '
        'chkSue
        '
        Me.chkSue.Location = New System.Drawing.Point(58, 24)
        Me.chkSue.Name = "chkSue"
        Me.chkSue.Size = New System.Drawing.Size(16, 16)
        Me.chkSue.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.chkSue, "Catálogo con sueldos")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(56, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 73
        Me.Label10.Text = "S"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Catálogo con sueldos")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbTip)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtEmp)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(596, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(356, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(107, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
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
        Me.GroupBox1.Size = New System.Drawing.Size(944, 570)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.CaptionForeColor = System.Drawing.Color.White
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(8, 8)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(928, 556)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveN, Me.RfcN, Me.NombreN, Me.SatRegCon, Me.Cla, Me.Dep, Me.Pue, Me.Gpo, Me.DomicilioN, Me.ExtN, Me.IntN, Me.ColN, Me.CiuEdoN, Me.CpN, Me.ImgN, Me.TelN, Me.EmaN, Me.ImssN, Me.CurpN, Me.ClaCon, Me.DeptoN, Me.PuestoN, Me.GrupoN, Me.FecNacN, Me.EdadN, Me.CiudEdoNacN, Me.CuentaBancoN, Me.TrabajoN, Me.PlantaEveN, Me.TipoN, Me.TurnoN, Me.EmpleadoN, Me.ClasificImssN, Me.SexoN, Me.EdoCivN, Me.UnidBaseN, Me.CantN, Me.BaseSueldoN, Me.SueldoPerN, Me.SueldoIntN, Me.FecIngN, Me.AntiguedadN, Me.StatusBajaN, Me.FechaBajaN, Me.FechaModifN})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabEmp"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.chkSue)
        Me.GroupBox3.Controls.Add(Me.chkRepCla)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.chkRepCom)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.chkRepImg)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(510, 608)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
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
        Me.GroupBox4.Location = New System.Drawing.Point(384, 608)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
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
        'SatRegCon
        '
        Me.SatRegCon.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.SatRegCon.Format = ""
        Me.SatRegCon.FormatInfo = Nothing
        Me.SatRegCon.HeaderText = "Sat"
        Me.SatRegCon.MappingName = "aSatRegCon"
        Me.SatRegCon.NullText = ""
        Me.SatRegCon.Width = 30
        '
        'Cla
        '
        Me.Cla.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Cla.Format = ""
        Me.Cla.FormatInfo = Nothing
        Me.Cla.HeaderText = "Cla"
        Me.Cla.MappingName = "aClac"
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
        'Gpo
        '
        Me.Gpo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Gpo.Format = ""
        Me.Gpo.FormatInfo = Nothing
        Me.Gpo.HeaderText = "Gpo"
        Me.Gpo.MappingName = "aGpo"
        Me.Gpo.NullText = ""
        Me.Gpo.ReadOnly = True
        Me.Gpo.Width = 30
        '
        'DomicilioN
        '
        Me.DomicilioN.Format = ""
        Me.DomicilioN.FormatInfo = Nothing
        Me.DomicilioN.HeaderText = "              Domicilio"
        Me.DomicilioN.MappingName = "aDom"
        Me.DomicilioN.NullText = ""
        Me.DomicilioN.ReadOnly = True
        Me.DomicilioN.Width = 200
        '
        'ExtN
        '
        Me.ExtN.Format = ""
        Me.ExtN.FormatInfo = Nothing
        Me.ExtN.HeaderText = " Ext"
        Me.ExtN.MappingName = "aExt"
        Me.ExtN.NullText = ""
        Me.ExtN.ReadOnly = True
        Me.ExtN.Width = 40
        '
        'IntN
        '
        Me.IntN.Format = ""
        Me.IntN.FormatInfo = Nothing
        Me.IntN.HeaderText = " Int"
        Me.IntN.MappingName = "aInt"
        Me.IntN.NullText = ""
        Me.IntN.ReadOnly = True
        Me.IntN.Width = 40
        '
        'ColN
        '
        Me.ColN.Format = ""
        Me.ColN.FormatInfo = Nothing
        Me.ColN.HeaderText = "              Colonia"
        Me.ColN.MappingName = "aCol"
        Me.ColN.NullText = ""
        Me.ColN.ReadOnly = True
        Me.ColN.Width = 200
        '
        'CiuEdoN
        '
        Me.CiuEdoN.Format = ""
        Me.CiuEdoN.FormatInfo = Nothing
        Me.CiuEdoN.HeaderText = "          Ciudad y estado"
        Me.CiuEdoN.MappingName = "aCiuEdo"
        Me.CiuEdoN.NullText = ""
        Me.CiuEdoN.ReadOnly = True
        Me.CiuEdoN.Width = 200
        '
        'CpN
        '
        Me.CpN.Format = ""
        Me.CpN.FormatInfo = Nothing
        Me.CpN.HeaderText = "    Cp"
        Me.CpN.MappingName = "aCp"
        Me.CpN.NullText = ""
        Me.CpN.ReadOnly = True
        Me.CpN.Width = 40
        '
        'ImgN
        '
        Me.ImgN.Format = ""
        Me.ImgN.FormatInfo = Nothing
        Me.ImgN.HeaderText = "         Imagen"
        Me.ImgN.MappingName = "aImg"
        Me.ImgN.NullText = ""
        Me.ImgN.ReadOnly = True
        Me.ImgN.Width = 120
        '
        'TelN
        '
        Me.TelN.Format = ""
        Me.TelN.FormatInfo = Nothing
        Me.TelN.HeaderText = "    Telefono"
        Me.TelN.MappingName = "aTel"
        Me.TelN.NullText = ""
        Me.TelN.ReadOnly = True
        Me.TelN.Width = 90
        '
        'EmaN
        '
        Me.EmaN.Format = ""
        Me.EmaN.FormatInfo = Nothing
        Me.EmaN.HeaderText = "  Correo electrónico"
        Me.EmaN.MappingName = "aEma"
        Me.EmaN.NullText = ""
        Me.EmaN.ReadOnly = True
        Me.EmaN.Width = 130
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
        'CuentaBancoN
        '
        Me.CuentaBancoN.Format = ""
        Me.CuentaBancoN.FormatInfo = Nothing
        Me.CuentaBancoN.HeaderText = "   Cuenta Bancaria"
        Me.CuentaBancoN.MappingName = "aCta"
        Me.CuentaBancoN.NullText = ""
        Me.CuentaBancoN.ReadOnly = True
        Me.CuentaBancoN.Width = 120
        '
        'TrabajoN
        '
        Me.TrabajoN.Format = ""
        Me.TrabajoN.FormatInfo = Nothing
        Me.TrabajoN.HeaderText = "   Trabajo"
        Me.TrabajoN.MappingName = "aNtra"
        Me.TrabajoN.NullText = ""
        Me.TrabajoN.ReadOnly = True
        Me.TrabajoN.Width = 110
        '
        'PlantaEveN
        '
        Me.PlantaEveN.Format = ""
        Me.PlantaEveN.FormatInfo = Nothing
        Me.PlantaEveN.HeaderText = "  Planta/Event"
        Me.PlantaEveN.MappingName = "aNpla"
        Me.PlantaEveN.NullText = ""
        Me.PlantaEveN.ReadOnly = True
        Me.PlantaEveN.Width = 120
        '
        'TipoN
        '
        Me.TipoN.Format = ""
        Me.TipoN.FormatInfo = Nothing
        Me.TipoN.HeaderText = "   Tipo"
        Me.TipoN.MappingName = "aNtip"
        Me.TipoN.NullText = ""
        Me.TipoN.ReadOnly = True
        Me.TipoN.Width = 120
        '
        'TurnoN
        '
        Me.TurnoN.Format = ""
        Me.TurnoN.FormatInfo = Nothing
        Me.TurnoN.HeaderText = "     Turno"
        Me.TurnoN.MappingName = "aNtur"
        Me.TurnoN.NullText = ""
        Me.TurnoN.ReadOnly = True
        Me.TurnoN.Width = 120
        '
        'EmpleadoN
        '
        Me.EmpleadoN.Format = ""
        Me.EmpleadoN.FormatInfo = Nothing
        Me.EmpleadoN.HeaderText = "    Empleado"
        Me.EmpleadoN.MappingName = "aNemp"
        Me.EmpleadoN.NullText = ""
        Me.EmpleadoN.ReadOnly = True
        Me.EmpleadoN.Width = 120
        '
        'ClasificImssN
        '
        Me.ClasificImssN.Format = ""
        Me.ClasificImssN.FormatInfo = Nothing
        Me.ClasificImssN.HeaderText = "   Clasif Imss"
        Me.ClasificImssN.MappingName = "aNcla"
        Me.ClasificImssN.NullText = ""
        Me.ClasificImssN.ReadOnly = True
        Me.ClasificImssN.Width = 95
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
        'UnidBaseN
        '
        Me.UnidBaseN.Format = ""
        Me.UnidBaseN.FormatInfo = Nothing
        Me.UnidBaseN.HeaderText = "Unidad  Base"
        Me.UnidBaseN.MappingName = "aNuni"
        Me.UnidBaseN.NullText = ""
        Me.UnidBaseN.ReadOnly = True
        Me.UnidBaseN.Width = 90
        '
        'CantN
        '
        Me.CantN.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CantN.Format = "##0"
        Me.CantN.FormatInfo = Nothing
        Me.CantN.HeaderText = "Cantidad  ."
        Me.CantN.MappingName = "aCan"
        Me.CantN.NullText = ""
        Me.CantN.ReadOnly = True
        Me.CantN.Width = 60
        '
        'BaseSueldoN
        '
        Me.BaseSueldoN.Format = ""
        Me.BaseSueldoN.FormatInfo = Nothing
        Me.BaseSueldoN.HeaderText = "Base Sueldo"
        Me.BaseSueldoN.MappingName = "aNbas"
        Me.BaseSueldoN.NullText = ""
        Me.BaseSueldoN.ReadOnly = True
        Me.BaseSueldoN.Width = 95
        '
        'SueldoPerN
        '
        Me.SueldoPerN.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueldoPerN.Format = "#,##0.00"
        Me.SueldoPerN.FormatInfo = Nothing
        Me.SueldoPerN.HeaderText = "Sueldo Personal  ."
        Me.SueldoPerN.MappingName = "aSpe"
        Me.SueldoPerN.NullText = ""
        Me.SueldoPerN.ReadOnly = True
        Me.SueldoPerN.Width = 110
        '
        'SueldoIntN
        '
        Me.SueldoIntN.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueldoIntN.Format = "#,##0.00"
        Me.SueldoIntN.FormatInfo = Nothing
        Me.SueldoIntN.HeaderText = "Sueldo Integrado  ."
        Me.SueldoIntN.MappingName = "aSin"
        Me.SueldoIntN.NullText = ""
        Me.SueldoIntN.ReadOnly = True
        Me.SueldoIntN.Width = 110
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
        'StatusBajaN
        '
        Me.StatusBajaN.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StatusBajaN.Format = ""
        Me.StatusBajaN.FormatInfo = Nothing
        Me.StatusBajaN.HeaderText = "Baja"
        Me.StatusBajaN.MappingName = "aSta"
        Me.StatusBajaN.NullText = ""
        Me.StatusBajaN.ReadOnly = True
        Me.StatusBajaN.Width = 30
        '
        'FechaBajaN
        '
        Me.FechaBajaN.Format = ""
        Me.FechaBajaN.FormatInfo = Nothing
        Me.FechaBajaN.HeaderText = "Fec Baja"
        Me.FechaBajaN.MappingName = "aFba"
        Me.FechaBajaN.NullText = ""
        Me.FechaBajaN.ReadOnly = True
        Me.FechaBajaN.Width = 70
        '
        'FechaModifN
        '
        Me.FechaModifN.Format = ""
        Me.FechaModifN.FormatInfo = Nothing
        Me.FechaModifN.HeaderText = "Fec Modif"
        Me.FechaModifN.MappingName = "aFmo"
        Me.FechaModifN.NullText = ""
        Me.FechaModifN.ReadOnly = True
        Me.FechaModifN.Width = 70
        '
        'frmNom_ConsultarEmps
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 661)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarEmps"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Consultar Empleados"
        Me.cmsGpo.ResumeLayout(False)
        Me.cmsPue.ResumeLayout(False)
        Me.cmsDep.ResumeLayout(False)
        Me.cmsCla.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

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
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Int As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkRepCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkRepImg As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ClaveN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DomicilioN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IntN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ColN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CpN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImgN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TelN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EmaN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImssN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PuestoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DeptoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GrupoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNacN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdadN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiudEdoNacN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CuentaBancoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TrabajoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PlantaEveN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TurnoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EmpleadoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClasificImssN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SexoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCivN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBaseN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSueldoN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueldoPerN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueldoIntN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIngN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AntiguedadN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents StatusBajaN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechaBajaN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechaModifN As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaCon As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkRepCla As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtPue As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtCla As System.Windows.Forms.TextBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Cla As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dep As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pue As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SatRegCon As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkSue As System.Windows.Forms.CheckBox
    Friend WithEvents cmsCla As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarClasificacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDep As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsPue As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarDepartamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultarPuestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultarGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Gpo As WelveTor.DataGridTextBoxColumnNoActiveCell
End Class
