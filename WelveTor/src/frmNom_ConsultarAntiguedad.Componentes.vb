Partial Class frmNom_ConsultarAntiguedad
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarAntiguedad))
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
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtPue = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDep = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCla = New System.Windows.Forms.TextBox()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkSolMes = New System.Windows.Forms.CheckBox()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.chkCalVac = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbTab = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdEmp = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.ClaveN = New DataGridTextBoxColumnNoActiveCell()
        Me.NombreN = New DataGridTextBoxColumnNoActiveCell()
        Me.EdadN = New DataGridTextBoxColumnNoActiveCell()
        Me.Cla = New DataGridTextBoxColumnNoActiveCell()
        Me.Dep = New DataGridTextBoxColumnNoActiveCell()
        Me.Pue = New DataGridTextBoxColumnNoActiveCell()
        Me.Gpo = New DataGridTextBoxColumnNoActiveCell()
        Me.FecNacN = New DataGridTextBoxColumnNoActiveCell()
        Me.FecIngN = New DataGridTextBoxColumnNoActiveCell()
        Me.AntiguedadN = New DataGridTextBoxColumnNoActiveCell()
        Me.AntigMes = New DataGridTextBoxColumnNoActiveCell()
        Me.MesesTot = New DataGridTextBoxColumnNoActiveCell()
        Me.DiasVac = New DataGridTextBoxColumnNoActiveCell()
        Me.SueDia = New DataGridTextBoxColumnNoActiveCell()
        Me.Vacaciones = New DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraRep = New System.Windows.Forms.GroupBox()
        Me.fraCalVac = New System.Windows.Forms.GroupBox()
        Me.cmsPue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCla = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarClasificacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsDep = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarDepartamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraRep.SuspendLayout()
        Me.fraCalVac.SuspendLayout()
        Me.cmsPue.SuspendLayout()
        Me.cmsCla.SuspendLayout()
        Me.cmsGpo.SuspendLayout()
        Me.cmsDep.SuspendLayout()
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
        Me.tbaPrincipal.Size = New System.Drawing.Size(982, 28)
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
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Descripción ")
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
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(376, 617)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 99
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de empleados")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "Rep"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Exhibe solo empleados con vacaciones en el mes")
        '
        'chkSolMes
        '
        Me.chkSolMes.Location = New System.Drawing.Point(12, 24)
        Me.chkSolMes.Name = "chkSolMes"
        Me.chkSolMes.Size = New System.Drawing.Size(16, 16)
        Me.chkSolMes.TabIndex = 115
        Me.ToolTip1.SetToolTip(Me.chkSolMes, "Exhibe solo empleados con vacaciones en el mes")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(216, 633)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 101
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'chkCalVac
        '
        Me.chkCalVac.Location = New System.Drawing.Point(12, 24)
        Me.chkCalVac.Name = "chkCalVac"
        Me.chkCalVac.Size = New System.Drawing.Size(16, 16)
        Me.chkCalVac.TabIndex = 115
        Me.ToolTip1.SetToolTip(Me.chkCalVac, "Cálculo de vacaciones")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 114
        Me.Label3.Text = "Cal"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Cálculo de vacaciones")
        '
        'cmbTab
        '
        Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTab.Items.AddRange(New Object() {"Ispt Semanal", "Ispt Decenal", "Ispt Quincenal", "Ispt Mensual", "Ispt Anual"})
        Me.cmbTab.Location = New System.Drawing.Point(32, 24)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(96, 21)
        Me.cmbTab.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.cmbTab, "Tabla de Ispt")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(32, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 117
        Me.Label4.Text = "Tabla de Ispt"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Tabla de Ispt")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(720, 609)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por descripción"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 625)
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
        Me.GroupBox1.Size = New System.Drawing.Size(968, 571)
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
        Me.grdEmp.Size = New System.Drawing.Size(952, 554)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveN, Me.NombreN, Me.EdadN, Me.Cla, Me.Dep, Me.Pue, Me.Gpo, Me.FecNacN, Me.FecIngN, Me.AntiguedadN, Me.AntigMes, Me.MesesTot, Me.DiasVac, Me.SueDia, Me.Vacaciones})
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
        'NombreN
        '
        Me.NombreN.Format = ""
        Me.NombreN.FormatInfo = Nothing
        Me.NombreN.HeaderText = "           Nombre del empleado"
        Me.NombreN.MappingName = "aNomc"
        Me.NombreN.NullText = ""
        Me.NombreN.ReadOnly = True
        Me.NombreN.Width = 253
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
        Me.AntiguedadN.HeaderText = "Años  ."
        Me.AntiguedadN.MappingName = "aAnt"
        Me.AntiguedadN.NullText = ""
        Me.AntiguedadN.ReadOnly = True
        Me.AntiguedadN.Width = 40
        '
        'AntigMes
        '
        Me.AntigMes.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.AntigMes.Format = ""
        Me.AntigMes.FormatInfo = Nothing
        Me.AntigMes.HeaderText = "Mes  ."
        Me.AntigMes.MappingName = "aAmeses"
        Me.AntigMes.NullText = ""
        Me.AntigMes.ReadOnly = True
        Me.AntigMes.Width = 40
        '
        'MesesTot
        '
        Me.MesesTot.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.MesesTot.Format = ""
        Me.MesesTot.FormatInfo = Nothing
        Me.MesesTot.HeaderText = "Tmes  ."
        Me.MesesTot.MappingName = "aAntigMes"
        Me.MesesTot.NullText = ""
        Me.MesesTot.ReadOnly = True
        Me.MesesTot.Width = 44
        '
        'DiasVac
        '
        Me.DiasVac.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiasVac.Format = ""
        Me.DiasVac.FormatInfo = Nothing
        Me.DiasVac.HeaderText = "DiasV  ."
        Me.DiasVac.MappingName = "aDiaVac"
        Me.DiasVac.NullText = ""
        Me.DiasVac.ReadOnly = True
        Me.DiasVac.Width = 44
        '
        'SueDia
        '
        Me.SueDia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueDia.Format = "#,##0.00"
        Me.SueDia.FormatInfo = Nothing
        Me.SueDia.HeaderText = "SueDia  ."
        Me.SueDia.MappingName = "aSueDia"
        Me.SueDia.NullText = ""
        Me.SueDia.ReadOnly = True
        Me.SueDia.Width = 60
        '
        'Vacaciones
        '
        Me.Vacaciones.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Vacaciones.Format = "#,##0.00"
        Me.Vacaciones.FormatInfo = Nothing
        Me.Vacaciones.HeaderText = "Vacaciones  ."
        Me.Vacaciones.MappingName = "aImpVac"
        Me.Vacaciones.NullText = ""
        Me.Vacaciones.ReadOnly = True
        Me.Vacaciones.Width = 75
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
        Me.GroupBox4.Location = New System.Drawing.Point(600, 609)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox4.TabIndex = 68
        Me.GroupBox4.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraRep
        '
        Me.fraRep.Controls.Add(Me.chkSolMes)
        Me.fraRep.Controls.Add(Me.Label1)
        Me.fraRep.Location = New System.Drawing.Point(560, 609)
        Me.fraRep.Name = "fraRep"
        Me.fraRep.Size = New System.Drawing.Size(40, 48)
        Me.fraRep.TabIndex = 100
        Me.fraRep.TabStop = False
        Me.fraRep.Visible = False
        '
        'fraCalVac
        '
        Me.fraCalVac.Controls.Add(Me.Label4)
        Me.fraCalVac.Controls.Add(Me.cmbTab)
        Me.fraCalVac.Controls.Add(Me.chkCalVac)
        Me.fraCalVac.Controls.Add(Me.Label3)
        Me.fraCalVac.Location = New System.Drawing.Point(424, 609)
        Me.fraCalVac.Name = "fraCalVac"
        Me.fraCalVac.Size = New System.Drawing.Size(136, 48)
        Me.fraCalVac.TabIndex = 102
        Me.fraCalVac.TabStop = False
        Me.fraCalVac.Visible = False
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
        'cmsCla
        '
        Me.cmsCla.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarClasificacionesToolStripMenuItem})
        Me.cmsCla.Name = "cmsCla"
        Me.cmsCla.Size = New System.Drawing.Size(205, 26)
        '
        'ConsultarClasificacionesToolStripMenuItem
        '
        Me.ConsultarClasificacionesToolStripMenuItem.Name = "ConsultarClasificacionesToolStripMenuItem"
        Me.ConsultarClasificacionesToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ConsultarClasificacionesToolStripMenuItem.Text = "&Consultar clasificaciones"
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
        'frmNom_ConsultarAntiguedad
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(982, 668)
        Me.Controls.Add(Me.fraCalVac)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.fraRep)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarAntiguedad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Consultar Antiguedad de Empleados"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraRep.ResumeLayout(False)
        Me.fraCalVac.ResumeLayout(False)
        Me.cmsPue.ResumeLayout(False)
        Me.cmsCla.ResumeLayout(False)
        Me.cmsGpo.ResumeLayout(False)
        Me.cmsDep.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
