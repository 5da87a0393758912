Partial Public Class frmNom_AltaNomProt2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaNomProt2))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.lblEmp = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Emp = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.NomEmp = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Cla = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Dep = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Pue = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Gpo = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Con0 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Can0 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Con1 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Can1 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Con2 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Can2 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Con3 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Can3 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblDescNom = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.cmnuEmp = New System.Windows.Forms.ContextMenu
        Me.mnuConEmp = New System.Windows.Forms.MenuItem
        Me.txtCon0 = New System.Windows.Forms.TextBox
        Me.cmnuCon0 = New System.Windows.Forms.ContextMenu
        Me.mnuConCon0 = New System.Windows.Forms.MenuItem
        Me.txtCan0 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtCon2 = New System.Windows.Forms.TextBox
        Me.cmnuCon2 = New System.Windows.Forms.ContextMenu
        Me.mnuConCon2 = New System.Windows.Forms.MenuItem
        Me.txtCon3 = New System.Windows.Forms.TextBox
        Me.cmnuCon3 = New System.Windows.Forms.ContextMenu
        Me.mnuConCon3 = New System.Windows.Forms.MenuItem
        Me.txtCan2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCan3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCan1 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCon1 = New System.Windows.Forms.TextBox
        Me.cmnuCon1 = New System.Windows.Forms.ContextMenu
        Me.mnuConCon1 = New System.Windows.Forms.MenuItem
        Me.Label8 = New System.Windows.Forms.Label
        Me.label30 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblConcepto = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.btnConX = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu
        Me.mnuConNomPro = New System.Windows.Forms.MenuItem
        Me.mnuAltNomPro = New System.Windows.Forms.MenuItem
        Me.cmbTab = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.nudCon = New System.Windows.Forms.NumericUpDown
        Me.txtCanX = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblCla = New System.Windows.Forms.Label
        Me.lblDep = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblPue = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblGpo = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtConX = New System.Windows.Forms.TextBox
        Me.cmnuCon = New System.Windows.Forms.ContextMenu
        Me.mnuConCon = New System.Windows.Forms.MenuItem
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdEmp = New System.Windows.Forms.DataGrid
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudCon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Imprimir, Me.ToolBarButton3, Me.ToolBarButton4})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(918, 28)
        Me.tbaPrincipal.TabIndex = 31
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 5
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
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
        Me.Cancelar.ToolTipText = "Cancelar"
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
        Me.Imprimir.ToolTipText = "Imprimir grupos"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 15
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.ToolTipText = "Registrar empleados"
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
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 128)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
        '
        'lblEmp
        '
        Me.lblEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmp.Location = New System.Drawing.Point(64, 24)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(352, 20)
        Me.lblEmp.TabIndex = 2
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEmp, "Descripción del insumo o básico")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(64, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(352, 16)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Nombre del empleado"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Nombre del empleado")
        '
        'lblUni
        '
        Me.lblUni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUni.Location = New System.Drawing.Point(192, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(56, 20)
        Me.lblUni.TabIndex = 3
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad de compra")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(192, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 16)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "Unidad"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Unidad de compra")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(888, 128)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Empleados  en  PreNómina  Prototipo"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(888, 447)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Emp, Me.NomEmp, Me.Cla, Me.Dep, Me.Pue, Me.Gpo, Me.Con0, Me.Can0, Me.Con1, Me.Can1, Me.Con2, Me.Can2, Me.Con3, Me.Can3})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Emp
        '
        Me.Emp.Format = ""
        Me.Emp.FormatInfo = Nothing
        Me.Emp.HeaderText = " Emp"
        Me.Emp.MappingName = "aEmp"
        Me.Emp.NullText = ""
        Me.Emp.ReadOnly = True
        Me.Emp.Width = 40
        '
        'NomEmp
        '
        Me.NomEmp.Format = ""
        Me.NomEmp.FormatInfo = Nothing
        Me.NomEmp.HeaderText = "  Nombre del empleado"
        Me.NomEmp.MappingName = "aNemp"
        Me.NomEmp.NullText = ""
        Me.NomEmp.ReadOnly = True
        Me.NomEmp.Width = 252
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
        'Con0
        '
        Me.Con0.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Con0.Format = ""
        Me.Con0.FormatInfo = Nothing
        Me.Con0.HeaderText = "C0"
        Me.Con0.MappingName = "aCon0"
        Me.Con0.NullText = ""
        Me.Con0.ReadOnly = True
        Me.Con0.Width = 30
        '
        'Can0
        '
        Me.Can0.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Can0.Format = "#,##0.00"
        Me.Can0.FormatInfo = Nothing
        Me.Can0.HeaderText = "Cant0  ."
        Me.Can0.MappingName = "aCan0"
        Me.Can0.NullText = ""
        Me.Can0.ReadOnly = True
        Me.Can0.Width = 75
        '
        'Con1
        '
        Me.Con1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Con1.Format = ""
        Me.Con1.FormatInfo = Nothing
        Me.Con1.HeaderText = "C1"
        Me.Con1.MappingName = "aCon1"
        Me.Con1.NullText = ""
        Me.Con1.ReadOnly = True
        Me.Con1.Width = 30
        '
        'Can1
        '
        Me.Can1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Can1.Format = "#,##0.00"
        Me.Can1.FormatInfo = Nothing
        Me.Can1.HeaderText = "Cant1  ."
        Me.Can1.MappingName = "aCan1"
        Me.Can1.NullText = ""
        Me.Can1.ReadOnly = True
        Me.Can1.Width = 75
        '
        'Con2
        '
        Me.Con2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Con2.Format = ""
        Me.Con2.FormatInfo = Nothing
        Me.Con2.HeaderText = "C2"
        Me.Con2.MappingName = "aCon2"
        Me.Con2.NullText = ""
        Me.Con2.ReadOnly = True
        Me.Con2.Width = 30
        '
        'Can2
        '
        Me.Can2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Can2.Format = "#,##0.00"
        Me.Can2.FormatInfo = Nothing
        Me.Can2.HeaderText = "Cant2  ."
        Me.Can2.MappingName = "aCan2"
        Me.Can2.NullText = ""
        Me.Can2.ReadOnly = True
        Me.Can2.Width = 75
        '
        'Con3
        '
        Me.Con3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Con3.Format = ""
        Me.Con3.FormatInfo = Nothing
        Me.Con3.HeaderText = "C3"
        Me.Con3.MappingName = "aCon3"
        Me.Con3.NullText = ""
        Me.Con3.ReadOnly = True
        Me.Con3.Width = 30
        '
        'Can3
        '
        Me.Can3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Can3.Format = "#,##0.00"
        Me.Can3.FormatInfo = Nothing
        Me.Can3.HeaderText = "Cant3  ."
        Me.Can3.MappingName = "aCan3"
        Me.Can3.NullText = ""
        Me.Can3.ReadOnly = True
        Me.Can3.Width = 75
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(880, 627)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 98
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(344, 635)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 469)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Agrupaciones")
        '
        'lblDescNom
        '
        Me.lblDescNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescNom.Location = New System.Drawing.Point(40, 24)
        Me.lblDescNom.Name = "lblDescNom"
        Me.lblDescNom.Size = New System.Drawing.Size(304, 20)
        Me.lblDescNom.TabIndex = 124
        Me.lblDescNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescNom, "Descripción de la nómina prototipo")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 16)
        Me.Label12.TabIndex = 107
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
        Me.cmnuEmp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConEmp})
        '
        'mnuConEmp
        '
        Me.mnuConEmp.Index = 0
        Me.mnuConEmp.Text = "&Consultar empleados"
        '
        'txtCon0
        '
        Me.txtCon0.ContextMenu = Me.cmnuCon0
        Me.txtCon0.Location = New System.Drawing.Point(552, 24)
        Me.txtCon0.MaxLength = 2
        Me.txtCon0.Name = "txtCon0"
        Me.txtCon0.Size = New System.Drawing.Size(24, 20)
        Me.txtCon0.TabIndex = 1
        Me.txtCon0.Text = "99"
        Me.txtCon0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCon0, "Concepto de Ingresos. Clic derecho para consultar.")
        '
        'cmnuCon0
        '
        Me.cmnuCon0.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon0})
        '
        'mnuConCon0
        '
        Me.mnuConCon0.Index = 0
        Me.mnuConCon0.Text = "&Consultar conceptos"
        '
        'txtCan0
        '
        Me.txtCan0.Location = New System.Drawing.Point(576, 24)
        Me.txtCan0.MaxLength = 5
        Me.txtCan0.Name = "txtCan0"
        Me.txtCan0.Size = New System.Drawing.Size(40, 20)
        Me.txtCan0.TabIndex = 2
        Me.txtCan0.Text = "99.99"
        Me.txtCan0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan0, "Cant")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(576, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 16)
        Me.Label17.TabIndex = 121
        Me.Label17.Text = "Cant"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Cantidad")
        '
        'txtCon2
        '
        Me.txtCon2.ContextMenu = Me.cmnuCon2
        Me.txtCon2.Location = New System.Drawing.Point(696, 24)
        Me.txtCon2.MaxLength = 2
        Me.txtCon2.Name = "txtCon2"
        Me.txtCon2.Size = New System.Drawing.Size(24, 20)
        Me.txtCon2.TabIndex = 5
        Me.txtCon2.Text = "99"
        Me.txtCon2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCon2, "Concepto de Ingresos. Clic derecho para consultar.")
        '
        'cmnuCon2
        '
        Me.cmnuCon2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon2})
        '
        'mnuConCon2
        '
        Me.mnuConCon2.Index = 0
        Me.mnuConCon2.Text = "&Consultar conceptos"
        '
        'txtCon3
        '
        Me.txtCon3.ContextMenu = Me.cmnuCon3
        Me.txtCon3.Location = New System.Drawing.Point(768, 24)
        Me.txtCon3.MaxLength = 2
        Me.txtCon3.Name = "txtCon3"
        Me.txtCon3.Size = New System.Drawing.Size(24, 20)
        Me.txtCon3.TabIndex = 7
        Me.txtCon3.Text = "99"
        Me.txtCon3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCon3, "Concepto de Ingresos. Clic derecho para consultar.")
        '
        'cmnuCon3
        '
        Me.cmnuCon3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon3})
        '
        'mnuConCon3
        '
        Me.mnuConCon3.Index = 0
        Me.mnuConCon3.Text = "&Consultar conceptos"
        '
        'txtCan2
        '
        Me.txtCan2.Location = New System.Drawing.Point(720, 24)
        Me.txtCan2.MaxLength = 5
        Me.txtCan2.Name = "txtCan2"
        Me.txtCan2.Size = New System.Drawing.Size(40, 20)
        Me.txtCan2.TabIndex = 6
        Me.txtCan2.Text = "99.99"
        Me.txtCan2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan2, "Cant")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(720, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "Cant"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Cantidad")
        '
        'txtCan3
        '
        Me.txtCan3.Location = New System.Drawing.Point(792, 24)
        Me.txtCan3.MaxLength = 5
        Me.txtCan3.Name = "txtCan3"
        Me.txtCan3.Size = New System.Drawing.Size(40, 20)
        Me.txtCan3.TabIndex = 8
        Me.txtCan3.Text = "99.99"
        Me.txtCan3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan3, "Cant")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(792, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 16)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "Cant"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Cantidad")
        '
        'txtCan1
        '
        Me.txtCan1.Location = New System.Drawing.Point(648, 24)
        Me.txtCan1.MaxLength = 5
        Me.txtCan1.Name = "txtCan1"
        Me.txtCan1.Size = New System.Drawing.Size(40, 20)
        Me.txtCan1.TabIndex = 4
        Me.txtCan1.Text = "99.99"
        Me.txtCan1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan1, "Cant")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(648, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 135
        Me.Label6.Text = "Cant"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Cantidad")
        '
        'txtCon1
        '
        Me.txtCon1.ContextMenu = Me.cmnuCon1
        Me.txtCon1.Location = New System.Drawing.Point(624, 24)
        Me.txtCon1.MaxLength = 2
        Me.txtCon1.Name = "txtCon1"
        Me.txtCon1.Size = New System.Drawing.Size(24, 20)
        Me.txtCon1.TabIndex = 3
        Me.txtCon1.Text = "99"
        Me.txtCon1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCon1, "Concepto de Ingresos. Clic derecho para consultar.")
        '
        'cmnuCon1
        '
        Me.cmnuCon1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon1})
        '
        'mnuConCon1
        '
        Me.mnuConCon1.Index = 0
        Me.mnuConCon1.Text = "&Consultar conceptos"
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(552, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 16)
        Me.Label8.TabIndex = 137
        Me.Label8.Text = "C0"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Concepto de Ingresos ")
        '
        'label30
        '
        Me.label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.label30.Location = New System.Drawing.Point(624, 8)
        Me.label30.Name = "label30"
        Me.label30.Size = New System.Drawing.Size(24, 16)
        Me.label30.TabIndex = 138
        Me.label30.Text = "C1"
        Me.label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.label30, "Concepto de Ingresos")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(696, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 139
        Me.Label4.Text = "C2"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Concepto de Ingresos")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(768, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 16)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "C3"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Concepto de Ingresos")
        '
        'lblConcepto
        '
        Me.lblConcepto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblConcepto.Location = New System.Drawing.Point(8, 24)
        Me.lblConcepto.Name = "lblConcepto"
        Me.lblConcepto.Size = New System.Drawing.Size(184, 21)
        Me.lblConcepto.TabIndex = 97
        Me.lblConcepto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblConcepto, "Unidad de compra")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(8, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(184, 16)
        Me.Label18.TabIndex = 98
        Me.Label18.Text = "Concepto"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "Concepto")
        '
        'btnConX
        '
        Me.btnConX.Image = CType(resources.GetObject("btnConX.Image"), System.Drawing.Image)
        Me.btnConX.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnConX.Location = New System.Drawing.Point(112, 16)
        Me.btnConX.Name = "btnConX"
        Me.btnConX.Size = New System.Drawing.Size(24, 24)
        Me.btnConX.TabIndex = 148
        Me.ToolTip1.SetToolTip(Me.btnConX, "Reemplazar en todos los empleados")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(8, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 16)
        Me.Label16.TabIndex = 126
        Me.Label16.Text = "Cve"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Concepto")
        '
        'txtCve
        '
        Me.txtCve.ContextMenu = Me.cmnuConNom
        Me.txtCve.Location = New System.Drawing.Point(8, 24)
        Me.txtCve.MaxLength = 3
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(32, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.Text = "999"
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCve, "Concepto. Clic derecho para consultar Nóminas Prototipo.")
        '
        'cmnuConNom
        '
        Me.cmnuConNom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConNomPro, Me.mnuAltNomPro})
        '
        'mnuConNomPro
        '
        Me.mnuConNomPro.Index = 0
        Me.mnuConNomPro.Text = "&Consultar Nóminas Prototipo"
        '
        'mnuAltNomPro
        '
        Me.mnuAltNomPro.Index = 1
        Me.mnuAltNomPro.Text = "&Alta de Nóminas Prototipo"
        '
        'cmbTab
        '
        Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTab.Items.AddRange(New Object() {"Ispt Semanal", "Ispt Decenal", "Ispt Quincenal", "Ispt Mensual", "Ispt Anual"})
        Me.cmbTab.Location = New System.Drawing.Point(8, 24)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(96, 21)
        Me.cmbTab.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.cmbTab, "Tabla de Ispt")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Tabla de Ispt"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Grupo de insumos")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(6, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 122
        Me.Label9.Text = "Num"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Concepto de Ingresos")
        '
        'nudCon
        '
        Me.nudCon.Location = New System.Drawing.Point(6, 24)
        Me.nudCon.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudCon.Name = "nudCon"
        Me.nudCon.Size = New System.Drawing.Size(32, 20)
        Me.nudCon.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.nudCon, "Concepto de Ingresos")
        '
        'txtCanX
        '
        Me.txtCanX.Location = New System.Drawing.Point(64, 24)
        Me.txtCanX.MaxLength = 5
        Me.txtCanX.Name = "txtCanX"
        Me.txtCanX.Size = New System.Drawing.Size(40, 20)
        Me.txtCanX.TabIndex = 2
        Me.txtCanX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCanX, "Cantidad")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(64, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 16)
        Me.Label10.TabIndex = 152
        Me.Label10.Text = "Cant"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Cantidad")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(416, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 16)
        Me.Label19.TabIndex = 145
        Me.Label19.Text = "Cla"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Clasificación ")
        '
        'lblCla
        '
        Me.lblCla.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCla.Location = New System.Drawing.Point(416, 24)
        Me.lblCla.Name = "lblCla"
        Me.lblCla.Size = New System.Drawing.Size(32, 20)
        Me.lblCla.TabIndex = 149
        Me.lblCla.Text = "999"
        Me.lblCla.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCla, "Clasificación")
        '
        'lblDep
        '
        Me.lblDep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDep.Location = New System.Drawing.Point(448, 24)
        Me.lblDep.Name = "lblDep"
        Me.lblDep.Size = New System.Drawing.Size(32, 20)
        Me.lblDep.TabIndex = 150
        Me.lblDep.Text = "999"
        Me.lblDep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDep, "Departamento")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(448, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 16)
        Me.Label15.TabIndex = 151
        Me.Label15.Text = "Dep"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Departamento")
        '
        'lblPue
        '
        Me.lblPue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPue.Location = New System.Drawing.Point(480, 24)
        Me.lblPue.Name = "lblPue"
        Me.lblPue.Size = New System.Drawing.Size(32, 20)
        Me.lblPue.TabIndex = 152
        Me.lblPue.Text = "999"
        Me.lblPue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPue, "Puesto")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(480, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 16)
        Me.Label13.TabIndex = 153
        Me.Label13.Text = "Pue"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Puesto")
        '
        'lblGpo
        '
        Me.lblGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGpo.Location = New System.Drawing.Point(512, 24)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(32, 20)
        Me.lblGpo.TabIndex = 154
        Me.lblGpo.Text = "999"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Grupo")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(512, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 16)
        Me.Label11.TabIndex = 155
        Me.Label11.Text = "Gpo"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Grupo")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(40, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 16)
        Me.Label20.TabIndex = 154
        Me.Label20.Text = "Con"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Concepto de Ingresos")
        '
        'txtConX
        '
        Me.txtConX.ContextMenu = Me.cmnuCon
        Me.txtConX.Location = New System.Drawing.Point(40, 24)
        Me.txtConX.MaxLength = 2
        Me.txtConX.Name = "txtConX"
        Me.txtConX.Size = New System.Drawing.Size(24, 20)
        Me.txtConX.TabIndex = 1
        Me.txtConX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtConX, "Concepto de Ingresos Ordinario. Clic derecho para consultar.")
        '
        'cmnuCon
        '
        Me.cmnuCon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon})
        '
        'mnuConCon
        '
        Me.mnuConCon.Index = 0
        Me.mnuConCon.Text = "&Consultar conceptos"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 627)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 33
        Me.PicLogo.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Controls.Add(Me.lblGpo)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.lblPue)
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.lblDep)
        Me.GroupBox9.Controls.Add(Me.lblCla)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.label30)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.txtCan1)
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.txtCon1)
        Me.GroupBox9.Controls.Add(Me.txtCan3)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.txtCan2)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.txtCon3)
        Me.GroupBox9.Controls.Add(Me.txtCon2)
        Me.GroupBox9.Controls.Add(Me.txtCan0)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.txtCon0)
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.txtEmp)
        Me.GroupBox9.Controls.Add(Me.lblEmp)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Location = New System.Drawing.Point(40, 104)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(840, 48)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label16)
        Me.GroupBox8.Controls.Add(Me.txtCve)
        Me.GroupBox8.Controls.Add(Me.lblDescNom)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(352, 48)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(40, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(304, 16)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Descripción de la nómina prototipo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.cmbTab)
        Me.GroupBox5.Location = New System.Drawing.Point(360, 32)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(112, 48)
        Me.GroupBox5.TabIndex = 128
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.txtConX)
        Me.GroupBox6.Controls.Add(Me.txtCanX)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.btnConX)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.nudCon)
        Me.GroupBox6.Location = New System.Drawing.Point(736, 32)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(144, 50)
        Me.GroupBox6.TabIndex = 149
        Me.GroupBox6.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblConcepto)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.lblUni)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Location = New System.Drawing.Point(480, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(256, 50)
        Me.GroupBox1.TabIndex = 103
        Me.GroupBox1.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(120, 627)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.Size = New System.Drawing.Size(24, 24)
        Me.grdEmp.TabIndex = 150
        Me.grdEmp.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(904, 8)
        Me.GroupBox4.TabIndex = 151
        Me.GroupBox4.TabStop = False
        '
        'frmNom_AltaNomProt2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 668)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.grdEmp)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_AltaNomProt2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Alta de PreNómina Prototipo"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.nudCon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
