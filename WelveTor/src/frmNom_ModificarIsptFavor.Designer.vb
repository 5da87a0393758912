<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_ModificarIsptFavor
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents Rfc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Int As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ClaveN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IsptFavor As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IsptSaldo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents cmsCla As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarClasificacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDep As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsPue As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsGpo As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarDepartamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultarPuestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraEmp As System.Windows.Forms.GroupBox
    Friend WithEvents lblCve As System.Windows.Forms.Label
    Friend WithEvents lblCvexx As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblPre5 As System.Windows.Forms.Label
    Friend WithEvents txtSalIspt As System.Windows.Forms.TextBox
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ConsultarGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ModificarIsptFavor))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSalIspt = New System.Windows.Forms.TextBox
        Me.lblCve = New System.Windows.Forms.Label
        Me.lblEmp = New System.Windows.Forms.Label
        Me.cmsGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsPue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsDep = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarDepartamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsCla = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarClasificacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdEmp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraEmp = New System.Windows.Forms.GroupBox
        Me.lblCvexx = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPre5 = New System.Windows.Forms.Label
        Me.ClaveN = New DataGridTextBoxColumnNoActiveCell
        Me.RfcN = New DataGridTextBoxColumnNoActiveCell
        Me.NombreN = New DataGridTextBoxColumnNoActiveCell
        Me.IsptFavor = New DataGridTextBoxColumnNoActiveCell
        Me.IsptSaldo = New DataGridTextBoxColumnNoActiveCell
        Me.cmsGpo.SuspendLayout()
        Me.cmsPue.SuspendLayout()
        Me.cmsDep.SuspendLayout()
        Me.cmsCla.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraEmp.SuspendLayout()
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
        Me.tbaPrincipal.Size = New System.Drawing.Size(727, 28)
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
        Me.Insertar.ImageIndex = 4
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Grabar"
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
        Me.imlToolBar.Images.SetKeyName(4, "save.ico")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(44, 25)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombe de empleado")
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
        Me.txtEmp.Location = New System.Drawing.Point(4, 25)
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
        Me.Label5.Location = New System.Drawing.Point(4, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 116
        Me.Label5.Text = "Emp"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Empleado")
        '
        'txtSalIspt
        '
        Me.txtSalIspt.Location = New System.Drawing.Point(602, 33)
        Me.txtSalIspt.MaxLength = 9
        Me.txtSalIspt.Name = "txtSalIspt"
        Me.txtSalIspt.Size = New System.Drawing.Size(76, 20)
        Me.txtSalIspt.TabIndex = 1
        Me.txtSalIspt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSalIspt, "Saldo de Ispt a favor")
        '
        'lblCve
        '
        Me.lblCve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCve.Location = New System.Drawing.Point(16, 33)
        Me.lblCve.Name = "lblCve"
        Me.lblCve.Size = New System.Drawing.Size(64, 21)
        Me.lblCve.TabIndex = 62
        Me.lblCve.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCve, "Número de empleado")
        '
        'lblEmp
        '
        Me.lblEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmp.Location = New System.Drawing.Point(80, 33)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(522, 21)
        Me.lblEmp.TabIndex = 63
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblEmp, "Nombre del empleado")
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtEmp)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(422, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(291, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(44, 9)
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
        Me.GroupBox1.Location = New System.Drawing.Point(1, 101)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(714, 501)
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
        Me.grdEmp.Size = New System.Drawing.Size(697, 487)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveN, Me.RfcN, Me.NombreN, Me.IsptFavor, Me.IsptSaldo})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabEmp"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraEmp
        '
        Me.fraEmp.Controls.Add(Me.lblEmp)
        Me.fraEmp.Controls.Add(Me.lblCve)
        Me.fraEmp.Controls.Add(Me.lblCvexx)
        Me.fraEmp.Controls.Add(Me.Label1)
        Me.fraEmp.Controls.Add(Me.lblPre5)
        Me.fraEmp.Controls.Add(Me.txtSalIspt)
        Me.fraEmp.Location = New System.Drawing.Point(8, 29)
        Me.fraEmp.Name = "fraEmp"
        Me.fraEmp.Size = New System.Drawing.Size(706, 66)
        Me.fraEmp.TabIndex = 100
        Me.fraEmp.TabStop = False
        '
        'lblCvexx
        '
        Me.lblCvexx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCvexx.Location = New System.Drawing.Point(16, 16)
        Me.lblCvexx.Name = "lblCvexx"
        Me.lblCvexx.Size = New System.Drawing.Size(64, 16)
        Me.lblCvexx.TabIndex = 61
        Me.lblCvexx.Text = "Cave"
        Me.lblCvexx.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(80, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(522, 16)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Nombde del empleado"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPre5
        '
        Me.lblPre5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPre5.Location = New System.Drawing.Point(602, 16)
        Me.lblPre5.Name = "lblPre5"
        Me.lblPre5.Size = New System.Drawing.Size(76, 16)
        Me.lblPre5.TabIndex = 59
        Me.lblPre5.Text = "Saldo Ispt"
        Me.lblPre5.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.NombreN.Width = 320
        '
        'IsptFavor
        '
        Me.IsptFavor.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IsptFavor.Format = "#,##0.00"
        Me.IsptFavor.FormatInfo = Nothing
        Me.IsptFavor.HeaderText = "Ispt Favor  ."
        Me.IsptFavor.MappingName = "aIsptFavor"
        Me.IsptFavor.NullText = ""
        Me.IsptFavor.ReadOnly = True
        Me.IsptFavor.Width = 90
        '
        'IsptSaldo
        '
        Me.IsptSaldo.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.IsptSaldo.Format = "#,##0.00"
        Me.IsptSaldo.FormatInfo = Nothing
        Me.IsptSaldo.HeaderText = "Ispt Saldo  ."
        Me.IsptSaldo.MappingName = "aIsptSaldo"
        Me.IsptSaldo.NullText = ""
        Me.IsptSaldo.ReadOnly = True
        Me.IsptSaldo.Width = 95
        '
        'frmNom_ModificarIsptFavor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(727, 661)
        Me.Controls.Add(Me.fraEmp)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ModificarIsptFavor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Modificar saldo de Ispt a favor"
        Me.cmsGpo.ResumeLayout(False)
        Me.cmsPue.ResumeLayout(False)
        Me.cmsDep.ResumeLayout(False)
        Me.cmsCla.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraEmp.ResumeLayout(False)
        Me.fraEmp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
