Partial Class frmNom_AltaEmpleados
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaEmpleados))
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbEmpImg = New System.Windows.Forms.ComboBox()
        Me.picEmp = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cmnuEmp = New System.Windows.Forms.ContextMenu()
        Me.mnuConEmp = New System.Windows.Forms.MenuItem()
        Me.mnuAsigEmp = New System.Windows.Forms.MenuItem()
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu()
        Me.mnuConGpo = New System.Windows.Forms.MenuItem()
        Me.mnuAltGpo = New System.Windows.Forms.MenuItem()
        Me.cmnuCiu = New System.Windows.Forms.ContextMenu()
        Me.mnuConCiu = New System.Windows.Forms.MenuItem()
        Me.mnuAltCiu = New System.Windows.Forms.MenuItem()
        Me.cmnuPue = New System.Windows.Forms.ContextMenu()
        Me.mnuConPue = New System.Windows.Forms.MenuItem()
        Me.mnuAltPue = New System.Windows.Forms.MenuItem()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton()
        Me.Fotos = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.LimpiarImagen = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton()
        Me.Borrar = New System.Windows.Forms.ToolBarButton()
        Me.Cancelar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.borAbm = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNom = New ControlTextBoxString.clase_TextBoxString()
        Me.txtEmp = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDom = New ControlTextBoxString.clase_TextBoxString()
        Me.txtCol = New ControlTextBoxString.clase_TextBoxString()
        Me.txtCiu = New ControlTextBoxString.clase_TextBoxString()
        Me.lblCiu = New System.Windows.Forms.Label()
        Me.txtCp = New ControlTextBoxString.clase_TextBoxString()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtRfc = New ControlTextBoxStringNup.clase_TextBoxStringNup()
        Me.txtTel = New ControlTextBoxString.clase_TextBoxString()
        Me.txtEma = New ControlTextBoxString.clase_TextBoxString()
        Me.txtIms = New ControlTextBoxString.clase_TextBoxString()
        Me.txtCur = New ControlTextBoxString.clase_TextBoxString()
        Me.lblDep = New System.Windows.Forms.Label()
        Me.txtDep = New System.Windows.Forms.TextBox()
        Me.cmnuDep = New System.Windows.Forms.ContextMenu()
        Me.mnuConDep = New System.Windows.Forms.MenuItem()
        Me.mnuAltDep = New System.Windows.Forms.MenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpFecNac = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblEdad = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbSex = New System.Windows.Forms.ComboBox()
        Me.cmbEdoCiv = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblPue = New System.Windows.Forms.Label()
        Me.txtPue = New System.Windows.Forms.TextBox()
        Me.txtPat = New ControlTextBoxString.clase_TextBoxString()
        Me.txtMat = New ControlTextBoxString.clase_TextBoxString()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtExt = New ControlTextBoxString.clase_TextBoxString()
        Me.txtInt = New ControlTextBoxString.clase_TextBoxString()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtCta = New ControlTextBoxString.clase_TextBoxString()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.SueInt = New System.Windows.Forms.Label()
        Me.dtpFecIng = New System.Windows.Forms.DateTimePicker()
        Me.dtpFecBaj = New System.Windows.Forms.DateTimePicker()
        Me.dtpFecMod = New System.Windows.Forms.DateTimePicker()
        Me.txtCiuNac = New ControlTextBoxString.clase_TextBoxString()
        Me.cmnuCiuNac = New System.Windows.Forms.ContextMenu()
        Me.mnuConCiuNac = New System.Windows.Forms.MenuItem()
        Me.mnuAltCiuNac = New System.Windows.Forms.MenuItem()
        Me.lblCiuNac = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtGpo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGpo = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtSueInt = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.txtSuePer = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.cmbUniBas = New System.Windows.Forms.ComboBox()
        Me.txtCanBas = New ControlTextBoxEntero.clase_TextBoxEntero()
        Me.cmbBasSue = New System.Windows.Forms.ComboBox()
        Me.cmbIms = New System.Windows.Forms.ComboBox()
        Me.cmbEmp = New System.Windows.Forms.ComboBox()
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.cmbPla = New System.Windows.Forms.ComboBox()
        Me.cmbTra = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.chkBaj = New System.Windows.Forms.CheckBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtTelCasoEmerg = New ControlTextBoxString.clase_TextBoxString()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCasoEmerg = New ControlTextBoxString.clase_TextBoxString()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbTipSan = New System.Windows.Forms.ComboBox()
        Me.lblClaCon = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtClaCon = New System.Windows.Forms.TextBox()
        Me.cmnuCla = New System.Windows.Forms.ContextMenu()
        Me.mnuConCla = New System.Windows.Forms.MenuItem()
        Me.mnuAltClaCon = New System.Windows.Forms.MenuItem()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblAnt = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtNomPad = New ControlTextBoxString.clase_TextBoxString()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.dtpFenPad = New System.Windows.Forms.DateTimePicker()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lblEdaPad = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.dtpFenMad = New System.Windows.Forms.DateTimePicker()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblEdaMad = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtNomMad = New ControlTextBoxString.clase_TextBoxString()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtUmf = New ControlTextBoxString.clase_TextBoxString()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.cmbEntFed = New System.Windows.Forms.ComboBox()
        Me.cmbTur = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtClabe = New ControlTextBoxString.clase_TextBoxString()
        Me.lblCauBaj = New System.Windows.Forms.Label()
        Me.cmbCauBaj = New System.Windows.Forms.ComboBox()
        Me.chkNoPtu = New System.Windows.Forms.CheckBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtComp = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.txtCtaBcoDesp = New ControlTextBoxString.clase_TextBoxString()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lblTipReg = New System.Windows.Forms.Label()
        Me.txtTipReg = New System.Windows.Forms.TextBox()
        Me.cmsConTipReg = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTipoRegimenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtTipCto = New System.Windows.Forms.TextBox()
        Me.cmsTipCto = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarTipoDeContratoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTipCto = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.cstrNombreEstado = New ControlTextBoxString.clase_TextBoxString()
        Me.cmsConEdo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarEstadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkAplPre = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.cmbRegFis = New System.Windows.Forms.ComboBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblEdo = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkNoSub = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConTipReg.SuspendLayout()
        Me.cmsTipCto.SuspendLayout()
        Me.cmsConEdo.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 5
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbEmpImg)
        Me.GroupBox1.Controls.Add(Me.picEmp)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label45)
        Me.GroupBox1.Location = New System.Drawing.Point(496, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 182)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'cmbEmpImg
        '
        Me.cmbEmpImg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmpImg.Location = New System.Drawing.Point(8, 152)
        Me.cmbEmpImg.MaxLength = 80
        Me.cmbEmpImg.Name = "cmbEmpImg"
        Me.cmbEmpImg.Size = New System.Drawing.Size(152, 21)
        Me.cmbEmpImg.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbEmpImg, "Imagen del empleado")
        '
        'picEmp
        '
        Me.picEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picEmp.Location = New System.Drawing.Point(8, 16)
        Me.picEmp.Name = "picEmp"
        Me.picEmp.Size = New System.Drawing.Size(152, 136)
        Me.picEmp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEmp.TabIndex = 61
        Me.picEmp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picEmp, "Clic para maximizar imágen")
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(61, 348)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 128
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "El precio de venta se actualiza automáticamente por la interfase argus")
        '
        'Label45
        '
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label45.Location = New System.Drawing.Point(-524, 152)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(300, 16)
        Me.Label45.TabIndex = 49
        Me.Label45.Text = "Tipo de Régimen"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label45, "Régimen de contratación del trabajador")
        '
        'cmnuEmp
        '
        Me.cmnuEmp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConEmp, Me.mnuAsigEmp})
        '
        'mnuConEmp
        '
        Me.mnuConEmp.Index = 0
        Me.mnuConEmp.Text = "&Consultar empleados"
        '
        'mnuAsigEmp
        '
        Me.mnuAsigEmp.Index = 1
        Me.mnuAsigEmp.Text = "&Asignar número de empleado"
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConGpo, Me.mnuAltGpo})
        '
        'mnuConGpo
        '
        Me.mnuConGpo.Index = 0
        Me.mnuConGpo.Text = "&Consultar grupos"
        '
        'mnuAltGpo
        '
        Me.mnuAltGpo.Index = 1
        Me.mnuAltGpo.Text = "&Alta de grupos"
        '
        'cmnuCiu
        '
        Me.cmnuCiu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCiu, Me.mnuAltCiu})
        '
        'mnuConCiu
        '
        Me.mnuConCiu.Index = 0
        Me.mnuConCiu.Text = "&Consultar ciudades"
        '
        'mnuAltCiu
        '
        Me.mnuAltCiu.Index = 1
        Me.mnuAltCiu.Text = "&Alta de ciudades"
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
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton10, Me.ToolBarButton12, Me.Fotos, Me.ToolBarButton1, Me.LimpiarImagen, Me.ToolBarButton15, Me.Borrar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Grabar, Me.ToolBarButton2, Me.borAbm})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(669, 28)
        Me.tbaPrincipal.TabIndex = 46
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Fotos
        '
        Me.Fotos.ImageIndex = 18
        Me.Fotos.Name = "Fotos"
        Me.Fotos.ToolTipText = "Tomar fotos"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'LimpiarImagen
        '
        Me.LimpiarImagen.ImageIndex = 17
        Me.LimpiarImagen.Name = "LimpiarImagen"
        Me.LimpiarImagen.ToolTipText = "Limpiar imágen"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 7
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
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
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'borAbm
        '
        Me.borAbm.ImageIndex = 22
        Me.borAbm.Name = "borAbm"
        Me.borAbm.ToolTipText = "Borrar todos los registros de modificación de salarios integrados de este emplea" & _
            "do"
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
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "Waste.png")
        Me.imlToolBar.Images.SetKeyName(20, "Borrador.bmp")
        Me.imlToolBar.Images.SetKeyName(21, "DELETE.BMP")
        Me.imlToolBar.Images.SetKeyName(22, "Update.png")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(8, 25)
        Me.txtNom.MaxLength = 30
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(160, 20)
        Me.txtNom.TabIndex = 0
        Me.txtNom.Text = "JUAN CARLOS"
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre del empleado")
        '
        'txtEmp
        '
        Me.txtEmp.ContextMenu = Me.cmnuEmp
        Me.txtEmp.Location = New System.Drawing.Point(8, 24)
        Me.txtEmp.MaxLength = 5
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(38, 20)
        Me.txtEmp.TabIndex = 0
        Me.txtEmp.Text = "00025"
        Me.txtEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Clic derecho para consultar empleados")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(8, 9)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(160, 16)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Nombre "
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Nombre del empleado")
        '
        'txtDom
        '
        Me.txtDom.Location = New System.Drawing.Point(72, 45)
        Me.txtDom.MaxLength = 80
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(272, 20)
        Me.txtDom.TabIndex = 3
        Me.txtDom.Text = "CALLE PRINCIPAL 100"
        Me.ToolTip1.SetToolTip(Me.txtDom, "Domicilio del empleado")
        '
        'txtCol
        '
        Me.txtCol.Location = New System.Drawing.Point(72, 65)
        Me.txtCol.MaxLength = 80
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(400, 20)
        Me.txtCol.TabIndex = 6
        Me.txtCol.Text = "CENTRO"
        Me.ToolTip1.SetToolTip(Me.txtCol, "Colonia")
        '
        'txtCiu
        '
        Me.txtCiu.ContextMenu = Me.cmnuCiu
        Me.txtCiu.Location = New System.Drawing.Point(72, 85)
        Me.txtCiu.MaxLength = 3
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(32, 20)
        Me.txtCiu.TabIndex = 7
        Me.txtCiu.Text = "MXL"
        Me.ToolTip1.SetToolTip(Me.txtCiu, "Clic derecho para consultar ciudades")
        '
        'lblCiu
        '
        Me.lblCiu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCiu.Location = New System.Drawing.Point(104, 85)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(240, 20)
        Me.lblCiu.TabIndex = 47
        Me.lblCiu.Text = "MEXICALI"
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Nombre de la ciudad")
        '
        'txtCp
        '
        Me.txtCp.Location = New System.Drawing.Point(371, 85)
        Me.txtCp.MaxLength = 5
        Me.txtCp.Name = "txtCp"
        Me.txtCp.Size = New System.Drawing.Size(40, 20)
        Me.txtCp.TabIndex = 8
        Me.txtCp.Text = "12345"
        Me.ToolTip1.SetToolTip(Me.txtCp, "Código postal")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(50, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(120, 16)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Rfc"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Registro federal de causantes")
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(50, 24)
        Me.txtRfc.MaxLength = 15
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(120, 20)
        Me.txtRfc.TabIndex = 1
        Me.txtRfc.Text = "XAX 010101 000"
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de causantes")
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(72, 8)
        Me.txtTel.MaxLength = 30
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(80, 20)
        Me.txtTel.TabIndex = 0
        Me.txtTel.Text = "555 0000000"
        Me.ToolTip1.SetToolTip(Me.txtTel, "Teléfonos")
        '
        'txtEma
        '
        Me.txtEma.Location = New System.Drawing.Point(192, 8)
        Me.txtEma.MaxLength = 60
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(144, 20)
        Me.txtEma.TabIndex = 1
        Me.txtEma.Text = "ventas@empresa.example"
        Me.ToolTip1.SetToolTip(Me.txtEma, "e-mail.  Dirección electrónica.")
        '
        'txtIms
        '
        Me.txtIms.Location = New System.Drawing.Point(376, 8)
        Me.txtIms.MaxLength = 20
        Me.txtIms.Name = "txtIms"
        Me.txtIms.Size = New System.Drawing.Size(96, 20)
        Me.txtIms.TabIndex = 2
        Me.txtIms.Text = "A00-00000-00-0"
        Me.ToolTip1.SetToolTip(Me.txtIms, "Número de afiliación al IMSS")
        '
        'txtCur
        '
        Me.txtCur.Location = New System.Drawing.Point(504, 8)
        Me.txtCur.MaxLength = 20
        Me.txtCur.Name = "txtCur"
        Me.txtCur.Size = New System.Drawing.Size(144, 20)
        Me.txtCur.TabIndex = 3
        Me.txtCur.Text = "XAXX010101HXXXXX00"
        Me.ToolTip1.SetToolTip(Me.txtCur, "Clave única de registro de población.")
        '
        'lblDep
        '
        Me.lblDep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDep.Location = New System.Drawing.Point(377, 24)
        Me.lblDep.Name = "lblDep"
        Me.lblDep.Size = New System.Drawing.Size(272, 20)
        Me.lblDep.TabIndex = 80
        Me.lblDep.Text = "SISTEMAS"
        Me.lblDep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDep, "Descripción del departamento")
        '
        'txtDep
        '
        Me.txtDep.ContextMenu = Me.cmnuDep
        Me.txtDep.Location = New System.Drawing.Point(345, 24)
        Me.txtDep.MaxLength = 3
        Me.txtDep.Name = "txtDep"
        Me.txtDep.Size = New System.Drawing.Size(32, 20)
        Me.txtDep.TabIndex = 1
        Me.txtDep.Text = "003"
        Me.txtDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDep, "Clic derecho para consultar departamentos")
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
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 16)
        Me.Label4.TabIndex = 81
        Me.Label4.Text = "Fecha Nac"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Fecha de nacimiento")
        '
        'dtpFecNac
        '
        Me.dtpFecNac.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecNac.Location = New System.Drawing.Point(8, 24)
        Me.dtpFecNac.Name = "dtpFecNac"
        Me.dtpFecNac.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecNac.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFecNac, "Fecha de Nacimiento")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(96, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 106
        Me.Label9.Text = "Edad"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Edad")
        '
        'lblEdad
        '
        Me.lblEdad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEdad.Location = New System.Drawing.Point(96, 24)
        Me.lblEdad.Name = "lblEdad"
        Me.lblEdad.Size = New System.Drawing.Size(40, 20)
        Me.lblEdad.TabIndex = 107
        Me.lblEdad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblEdad, "Edad")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(520, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 108
        Me.Label6.Text = "Sexo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Sexo: Hombre, mujer.")
        '
        'cmbSex
        '
        Me.cmbSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSex.Items.AddRange(New Object() {"Hombre", "Mujer"})
        Me.cmbSex.Location = New System.Drawing.Point(520, 24)
        Me.cmbSex.MaxLength = 1
        Me.cmbSex.Name = "cmbSex"
        Me.cmbSex.Size = New System.Drawing.Size(64, 21)
        Me.cmbSex.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbSex, "Sexo: Hombre, mujer.")
        '
        'cmbEdoCiv
        '
        Me.cmbEdoCiv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdoCiv.Items.AddRange(New Object() {"Soltero", "Casado", "Viudo", "Divorciado", "Union Libre"})
        Me.cmbEdoCiv.Location = New System.Drawing.Point(584, 24)
        Me.cmbEdoCiv.MaxLength = 1
        Me.cmbEdoCiv.Name = "cmbEdoCiv"
        Me.cmbEdoCiv.Size = New System.Drawing.Size(64, 21)
        Me.cmbEdoCiv.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbEdoCiv, "Estado civil: Soltero, casado, viudo, divorciado, union libre")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(584, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 111
        Me.Label7.Text = "Edo civil"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Estado civil: Soltero, casado.")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label19.Location = New System.Drawing.Point(344, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 20)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Imss"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label19, "Número de afiliación al IMSS")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(472, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 20)
        Me.Label18.TabIndex = 37
        Me.Label18.Text = "Curp"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label18, "Clave única de registro de población.")
        '
        'lblPue
        '
        Me.lblPue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPue.Location = New System.Drawing.Point(41, 60)
        Me.lblPue.Name = "lblPue"
        Me.lblPue.Size = New System.Drawing.Size(304, 20)
        Me.lblPue.TabIndex = 83
        Me.lblPue.Text = "GERENTE GENERAL"
        Me.lblPue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPue, "Descripción del puesto")
        '
        'txtPue
        '
        Me.txtPue.ContextMenu = Me.cmnuPue
        Me.txtPue.Location = New System.Drawing.Point(8, 60)
        Me.txtPue.MaxLength = 3
        Me.txtPue.Name = "txtPue"
        Me.txtPue.Size = New System.Drawing.Size(32, 20)
        Me.txtPue.TabIndex = 2
        Me.txtPue.Text = "005"
        Me.txtPue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPue, "Clic derecho para consultar puestos")
        '
        'txtPat
        '
        Me.txtPat.Location = New System.Drawing.Point(168, 25)
        Me.txtPat.MaxLength = 20
        Me.txtPat.Name = "txtPat"
        Me.txtPat.Size = New System.Drawing.Size(152, 20)
        Me.txtPat.TabIndex = 1
        Me.txtPat.Text = "PEREZ"
        Me.ToolTip1.SetToolTip(Me.txtPat, "Apellido pater del empleado")
        '
        'txtMat
        '
        Me.txtMat.Location = New System.Drawing.Point(320, 25)
        Me.txtMat.MaxLength = 20
        Me.txtMat.Name = "txtMat"
        Me.txtMat.Size = New System.Drawing.Size(152, 20)
        Me.txtMat.TabIndex = 2
        Me.txtMat.Text = "LOPEZ"
        Me.ToolTip1.SetToolTip(Me.txtMat, "materno del empleado")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(168, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 16)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Apellido paterno"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Apellido paterno del empleado")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(320, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 16)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "Apellido materno"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Apellido materno del empleado")
        '
        'txtExt
        '
        Me.txtExt.Location = New System.Drawing.Point(368, 45)
        Me.txtExt.MaxLength = 5
        Me.txtExt.Name = "txtExt"
        Me.txtExt.Size = New System.Drawing.Size(40, 20)
        Me.txtExt.TabIndex = 4
        Me.txtExt.Text = "100"
        Me.ToolTip1.SetToolTip(Me.txtExt, "Número exterior")
        '
        'txtInt
        '
        Me.txtInt.Location = New System.Drawing.Point(432, 45)
        Me.txtInt.MaxLength = 5
        Me.txtInt.Name = "txtInt"
        Me.txtInt.Size = New System.Drawing.Size(40, 20)
        Me.txtInt.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtInt, "Número interior")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(344, 45)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 54
        Me.Label13.Text = "Ext"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Número exterior")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(408, 45)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 20)
        Me.Label14.TabIndex = 55
        Me.Label14.Text = "Int"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Número interior")
        '
        'txtCta
        '
        Me.txtCta.Location = New System.Drawing.Point(406, 24)
        Me.txtCta.MaxLength = 19
        Me.txtCta.Name = "txtCta"
        Me.txtCta.Size = New System.Drawing.Size(120, 20)
        Me.txtCta.TabIndex = 2
        Me.txtCta.Text = "0000 0000 0000 0000"
        Me.ToolTip1.SetToolTip(Me.txtCta, "Cuenta bancaria")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(104, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 113
        Me.Label17.Text = "Tipo Contrato"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Tipo de contrato: Base, Eventual, Confianza, Sindicalizado, A Prueba, etc")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(8, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 16)
        Me.Label22.TabIndex = 115
        Me.Label22.Text = "Trabajo"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Trabajo: Sindicalizado, Confianza.")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(280, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 16)
        Me.Label27.TabIndex = 117
        Me.Label27.Text = "Tipo Jornada"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Tipo de jornada: Matutino, vespertino, nocturna, mixta, por hora, reducida, conti" & _
                "nuada, partida, por turnos, etc")
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(184, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 16)
        Me.Label29.TabIndex = 121
        Me.Label29.Text = "Tipo"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label29, "Tipo: Administrativo, Obrero, Otros.")
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(360, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 16)
        Me.Label30.TabIndex = 123
        Me.Label30.Text = "Empleado"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label30, "Empleado: Administrativo, directo, indirecto.")
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Location = New System.Drawing.Point(456, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 16)
        Me.Label31.TabIndex = 125
        Me.Label31.Text = "Clasif Imss"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label31, "Clasificación Imss: Fijo, mixto, variable.")
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(112, 8)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(80, 16)
        Me.Label32.TabIndex = 127
        Me.Label32.Text = "Base sueldo"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label32, "Base para Sueldo: Puesto, personal.")
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(72, 16)
        Me.Label33.TabIndex = 129
        Me.Label33.Text = "Unid base"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label33, "Unidad base para sueldo: Dias, horas.")
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Location = New System.Drawing.Point(80, 8)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(32, 16)
        Me.Label37.TabIndex = 137
        Me.Label37.Text = "Can"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label37, "Cantidad base en dias o horas. Para cálculo de nómina.")
        '
        'Label38
        '
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.Location = New System.Drawing.Point(192, 8)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(72, 16)
        Me.Label38.TabIndex = 124
        Me.Label38.Text = "Diario"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label38, "Sueldo Diario ")
        '
        'SueInt
        '
        Me.SueInt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SueInt.Location = New System.Drawing.Point(264, 8)
        Me.SueInt.Name = "SueInt"
        Me.SueInt.Size = New System.Drawing.Size(72, 16)
        Me.SueInt.TabIndex = 125
        Me.SueInt.Text = "Integrado"
        Me.SueInt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.SueInt, "Sueldo Diario Integrado")
        '
        'dtpFecIng
        '
        Me.dtpFecIng.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecIng.Location = New System.Drawing.Point(344, 24)
        Me.dtpFecIng.Name = "dtpFecIng"
        Me.dtpFecIng.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecIng.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.dtpFecIng, "Fecha de ingreso")
        Me.dtpFecIng.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFecBaj
        '
        Me.dtpFecBaj.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecBaj.Location = New System.Drawing.Point(472, 24)
        Me.dtpFecBaj.Name = "dtpFecBaj"
        Me.dtpFecBaj.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecBaj.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.dtpFecBaj, "Fecha de baja")
        Me.dtpFecBaj.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'dtpFecMod
        '
        Me.dtpFecMod.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecMod.Location = New System.Drawing.Point(560, 24)
        Me.dtpFecMod.Name = "dtpFecMod"
        Me.dtpFecMod.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecMod.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.dtpFecMod, "Ultima modificación de sueldo")
        Me.dtpFecMod.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'txtCiuNac
        '
        Me.txtCiuNac.ContextMenu = Me.cmnuCiuNac
        Me.txtCiuNac.Location = New System.Drawing.Point(136, 24)
        Me.txtCiuNac.MaxLength = 3
        Me.txtCiuNac.Name = "txtCiuNac"
        Me.txtCiuNac.Size = New System.Drawing.Size(32, 20)
        Me.txtCiuNac.TabIndex = 1
        Me.txtCiuNac.Text = "MXL"
        Me.ToolTip1.SetToolTip(Me.txtCiuNac, "Clic derecho para consultar ciudades")
        '
        'cmnuCiuNac
        '
        Me.cmnuCiuNac.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCiuNac, Me.mnuAltCiuNac})
        '
        'mnuConCiuNac
        '
        Me.mnuConCiuNac.Index = 0
        Me.mnuConCiuNac.Text = "&Consultar ciudades"
        '
        'mnuAltCiuNac
        '
        Me.mnuAltCiuNac.Index = 1
        Me.mnuAltCiuNac.Text = "&Alta de ciudades"
        '
        'lblCiuNac
        '
        Me.lblCiuNac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCiuNac.Location = New System.Drawing.Point(168, 24)
        Me.lblCiuNac.Name = "lblCiuNac"
        Me.lblCiuNac.Size = New System.Drawing.Size(238, 20)
        Me.lblCiuNac.TabIndex = 137
        Me.lblCiuNac.Text = "MEXICALI"
        Me.lblCiuNac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiuNac, "Nombre de la ciudad")
        '
        'Label46
        '
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label46.Location = New System.Drawing.Point(136, 8)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(270, 16)
        Me.Label46.TabIndex = 138
        Me.Label46.Text = "Ciudad de nacimiento"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label46, "Ciudad de nacimiento")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(406, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 16)
        Me.Label15.TabIndex = 138
        Me.Label15.Text = "Cuenta bancaria"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Cuenta Bancaria")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label28.Location = New System.Drawing.Point(8, 44)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(337, 16)
        Me.Label28.TabIndex = 85
        Me.Label28.Text = "Puesto"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label28, "Puesto en la empresa")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label8.Location = New System.Drawing.Point(345, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(304, 16)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "Departamento"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Departamento")
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(345, 60)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 20)
        Me.txtGpo.TabIndex = 3
        Me.txtGpo.Text = "002"
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Location = New System.Drawing.Point(345, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(304, 16)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Grupo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Grupo")
        '
        'lblGpo
        '
        Me.lblGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGpo.Location = New System.Drawing.Point(377, 60)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(272, 20)
        Me.lblGpo.TabIndex = 89
        Me.lblGpo.Text = "MEXICALI"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(8, 45)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 20)
        Me.Label24.TabIndex = 31
        Me.Label24.Text = "Domicilio"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Domicilio del empleado")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(8, 65)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 20)
        Me.Label23.TabIndex = 32
        Me.Label23.Text = "Colonia"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "Colonia")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(8, 85)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 20)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "Ciudad"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label21, "Ciudad")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(344, 85)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(27, 20)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "Cp"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label20, "Código postal")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 16)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Clave"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Número de empleado")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Teléfono"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Teléfonos")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(152, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 20)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "E-mail"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "e-mail.  Dirección electrónica.")
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Location = New System.Drawing.Point(560, 8)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(88, 16)
        Me.Label43.TabIndex = 134
        Me.Label43.Text = "Modificación"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label43, "Ultima modificación de sueldo")
        '
        'Label41
        '
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label41.Location = New System.Drawing.Point(344, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(88, 16)
        Me.Label41.TabIndex = 131
        Me.Label41.Text = "Ingreso"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label41, "Fecha de ingreso")
        '
        'Label42
        '
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Location = New System.Drawing.Point(472, 8)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(88, 16)
        Me.Label42.TabIndex = 132
        Me.Label42.Text = "Baja"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label42, "Fecha de baja")
        '
        'txtSueInt
        '
        Me.txtSueInt.Location = New System.Drawing.Point(264, 24)
        Me.txtSueInt.MaxLength = 10
        Me.txtSueInt.Name = "txtSueInt"
        Me.txtSueInt.Size = New System.Drawing.Size(72, 20)
        Me.txtSueInt.TabIndex = 4
        Me.txtSueInt.Text = "9,999.99"
        Me.txtSueInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSueInt, "Sueldo Diario Integrado")
        '
        'txtSuePer
        '
        Me.txtSuePer.Location = New System.Drawing.Point(192, 24)
        Me.txtSuePer.MaxLength = 10
        Me.txtSuePer.Name = "txtSuePer"
        Me.txtSuePer.Size = New System.Drawing.Size(72, 20)
        Me.txtSuePer.TabIndex = 3
        Me.txtSuePer.Text = "9,999.99"
        Me.txtSuePer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSuePer, "Sueldo Diario")
        '
        'cmbUniBas
        '
        Me.cmbUniBas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUniBas.Items.AddRange(New Object() {"Dias", "Horas", "Unidad"})
        Me.cmbUniBas.Location = New System.Drawing.Point(8, 24)
        Me.cmbUniBas.MaxLength = 1
        Me.cmbUniBas.Name = "cmbUniBas"
        Me.cmbUniBas.Size = New System.Drawing.Size(72, 21)
        Me.cmbUniBas.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbUniBas, "Unidad base para sueldo: Dias, horas.")
        '
        'txtCanBas
        '
        Me.txtCanBas.Location = New System.Drawing.Point(80, 24)
        Me.txtCanBas.MaxLength = 2
        Me.txtCanBas.Name = "txtCanBas"
        Me.txtCanBas.Size = New System.Drawing.Size(32, 20)
        Me.txtCanBas.TabIndex = 1
        Me.txtCanBas.Text = "15"
        Me.txtCanBas.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCanBas, "Cantidad base en dias o horas. Para cálculo de nómina.")
        '
        'cmbBasSue
        '
        Me.cmbBasSue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBasSue.Items.AddRange(New Object() {"Puesto", "Personal"})
        Me.cmbBasSue.Location = New System.Drawing.Point(112, 24)
        Me.cmbBasSue.MaxLength = 1
        Me.cmbBasSue.Name = "cmbBasSue"
        Me.cmbBasSue.Size = New System.Drawing.Size(80, 21)
        Me.cmbBasSue.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbBasSue, "Base para Sueldo: Puesto, personal.")
        '
        'cmbIms
        '
        Me.cmbIms.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIms.Items.AddRange(New Object() {"Fijo", "Variable", "Mixto"})
        Me.cmbIms.Location = New System.Drawing.Point(456, 24)
        Me.cmbIms.MaxLength = 1
        Me.cmbIms.Name = "cmbIms"
        Me.cmbIms.Size = New System.Drawing.Size(64, 21)
        Me.cmbIms.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbIms, "Clasificación Imss: Fijo, mixto, variable.")
        '
        'cmbEmp
        '
        Me.cmbEmp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmp.Items.AddRange(New Object() {"Administrativo", "Directo", "Indirecto"})
        Me.cmbEmp.Location = New System.Drawing.Point(360, 24)
        Me.cmbEmp.MaxLength = 1
        Me.cmbEmp.Name = "cmbEmp"
        Me.cmbEmp.Size = New System.Drawing.Size(96, 21)
        Me.cmbEmp.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbEmp, "Empleado: Administrativo, directo, indirecto.")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Administrativo", "Obrero", "Otros"})
        Me.cmbTip.Location = New System.Drawing.Point(184, 24)
        Me.cmbTip.MaxLength = 1
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(96, 21)
        Me.cmbTip.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo: Administrativo, Obrero, Otros.")
        '
        'cmbPla
        '
        Me.cmbPla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPla.Items.AddRange(New Object() {"Base", "Eventual", "Confianza", "Sindicalizado", "A prueba"})
        Me.cmbPla.Location = New System.Drawing.Point(104, 24)
        Me.cmbPla.MaxLength = 1
        Me.cmbPla.Name = "cmbPla"
        Me.cmbPla.Size = New System.Drawing.Size(80, 21)
        Me.cmbPla.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbPla, "Tipo de contrato: Base, Eventual, Confianza, Sindicalizado, A Prueba, etc")
        '
        'cmbTra
        '
        Me.cmbTra.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTra.Items.AddRange(New Object() {"Sindicalizado", "Confianza"})
        Me.cmbTra.Location = New System.Drawing.Point(8, 24)
        Me.cmbTra.MaxLength = 1
        Me.cmbTra.Name = "cmbTra"
        Me.cmbTra.Size = New System.Drawing.Size(96, 21)
        Me.cmbTra.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTra, "Trabajo: Sindicalizado, Confianza.")
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Location = New System.Drawing.Point(456, 8)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(16, 16)
        Me.Label34.TabIndex = 139
        Me.Label34.Text = "B"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label34, "Baja de empleado")
        '
        'chkBaj
        '
        Me.chkBaj.Location = New System.Drawing.Point(456, 24)
        Me.chkBaj.Name = "chkBaj"
        Me.chkBaj.Size = New System.Drawing.Size(16, 16)
        Me.chkBaj.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.chkBaj, "Baja de empleado")
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.Location = New System.Drawing.Point(568, 8)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 16)
        Me.Label35.TabIndex = 141
        Me.Label35.Text = "Teléfono"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label35, "Teléfono")
        '
        'txtTelCasoEmerg
        '
        Me.txtTelCasoEmerg.Location = New System.Drawing.Point(568, 24)
        Me.txtTelCasoEmerg.MaxLength = 30
        Me.txtTelCasoEmerg.Name = "txtTelCasoEmerg"
        Me.txtTelCasoEmerg.Size = New System.Drawing.Size(80, 20)
        Me.txtTelCasoEmerg.TabIndex = 3
        Me.txtTelCasoEmerg.Text = "555 0000000"
        Me.ToolTip1.SetToolTip(Me.txtTelCasoEmerg, "Teléfonos")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(96, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(472, 16)
        Me.Label16.TabIndex = 139
        Me.Label16.Text = "                        En caso de emergencia hablar a"
        Me.ToolTip1.SetToolTip(Me.Label16, "En caso de emergencia hablar a")
        '
        'txtCasoEmerg
        '
        Me.txtCasoEmerg.Location = New System.Drawing.Point(96, 24)
        Me.txtCasoEmerg.MaxLength = 80
        Me.txtCasoEmerg.Name = "txtCasoEmerg"
        Me.txtCasoEmerg.Size = New System.Drawing.Size(472, 20)
        Me.txtCasoEmerg.TabIndex = 1
        Me.txtCasoEmerg.Text = "EN CASO DE EMERGENCIA"
        Me.ToolTip1.SetToolTip(Me.txtCasoEmerg, "En caso de emergencia hablar a")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 131
        Me.Label10.Text = "Tipo de Sangre"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Tipo de Sangre")
        '
        'cmbTipSan
        '
        Me.cmbTipSan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipSan.Items.AddRange(New Object() {"A    RH-", "A    RH+", "B     RH-", "B     RH+", "AB  RH-", "AB  RH+", "O    RH-", "O    RH+"})
        Me.cmbTipSan.Location = New System.Drawing.Point(8, 24)
        Me.cmbTipSan.MaxLength = 1
        Me.cmbTipSan.Name = "cmbTipSan"
        Me.cmbTipSan.Size = New System.Drawing.Size(88, 21)
        Me.cmbTipSan.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTipSan, "Tipo de Sangre")
        '
        'lblClaCon
        '
        Me.lblClaCon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblClaCon.Location = New System.Drawing.Point(40, 24)
        Me.lblClaCon.Name = "lblClaCon"
        Me.lblClaCon.Size = New System.Drawing.Size(305, 20)
        Me.lblClaCon.TabIndex = 91
        Me.lblClaCon.Text = "CLASIFICACION"
        Me.lblClaCon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblClaCon, "Descripción de la clasificación ")
        '
        'Label39
        '
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label39.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label39.Location = New System.Drawing.Point(8, 8)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(337, 16)
        Me.Label39.TabIndex = 90
        Me.Label39.Text = "Clasificación "
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label39, "Clasificación ")
        '
        'txtClaCon
        '
        Me.txtClaCon.ContextMenu = Me.cmnuCla
        Me.txtClaCon.Location = New System.Drawing.Point(8, 24)
        Me.txtClaCon.MaxLength = 3
        Me.txtClaCon.Name = "txtClaCon"
        Me.txtClaCon.Size = New System.Drawing.Size(32, 20)
        Me.txtClaCon.TabIndex = 0
        Me.txtClaCon.Text = "002"
        Me.txtClaCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtClaCon, "Clic derecho para consultar clasificaciones")
        '
        'cmnuCla
        '
        Me.cmnuCla.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCla, Me.mnuAltClaCon})
        '
        'mnuConCla
        '
        Me.mnuConCla.Index = 0
        Me.mnuConCla.Text = "&Consultar clasificaciones contables"
        '
        'mnuAltClaCon
        '
        Me.mnuAltClaCon.Index = 1
        Me.mnuAltClaCon.Text = "&Alta de clasificaciones contables"
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.Location = New System.Drawing.Point(432, 8)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 16)
        Me.Label36.TabIndex = 140
        Me.Label36.Text = "Ant"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label36, "Años de Antiguedad")
        '
        'lblAnt
        '
        Me.lblAnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnt.Location = New System.Drawing.Point(432, 24)
        Me.lblAnt.Name = "lblAnt"
        Me.lblAnt.Size = New System.Drawing.Size(24, 20)
        Me.lblAnt.TabIndex = 141
        Me.lblAnt.Text = "99"
        Me.lblAnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAnt, "Años de antiguedad")
        '
        'Label48
        '
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label48.Location = New System.Drawing.Point(8, 8)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(344, 16)
        Me.Label48.TabIndex = 139
        Me.Label48.Text = "Nombre del padre"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label48, "Nombre del padre")
        '
        'txtNomPad
        '
        Me.txtNomPad.Location = New System.Drawing.Point(8, 24)
        Me.txtNomPad.MaxLength = 80
        Me.txtNomPad.Name = "txtNomPad"
        Me.txtNomPad.Size = New System.Drawing.Size(344, 20)
        Me.txtNomPad.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNomPad, "Nombre del padre")
        '
        'Label40
        '
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label40.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label40.Location = New System.Drawing.Point(352, 8)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(88, 16)
        Me.Label40.TabIndex = 143
        Me.Label40.Text = "Fecha Nac"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label40, "Fecha de nacimiento del padre")
        '
        'dtpFenPad
        '
        Me.dtpFenPad.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFenPad.Location = New System.Drawing.Point(352, 24)
        Me.dtpFenPad.Name = "dtpFenPad"
        Me.dtpFenPad.Size = New System.Drawing.Size(88, 20)
        Me.dtpFenPad.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFenPad, "Fecha de nacimiento del padre")
        '
        'Label44
        '
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label44.Location = New System.Drawing.Point(440, 8)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(40, 16)
        Me.Label44.TabIndex = 144
        Me.Label44.Text = "Edad"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label44, "Edad del padre")
        '
        'lblEdaPad
        '
        Me.lblEdaPad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEdaPad.Location = New System.Drawing.Point(440, 24)
        Me.lblEdaPad.Name = "lblEdaPad"
        Me.lblEdaPad.Size = New System.Drawing.Size(40, 20)
        Me.lblEdaPad.TabIndex = 145
        Me.lblEdaPad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblEdaPad, "Edad del padre")
        '
        'Label47
        '
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label47.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label47.Location = New System.Drawing.Point(352, 46)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(88, 16)
        Me.Label47.TabIndex = 149
        Me.Label47.Text = "Fecha Nac"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label47, "Fecha de nacimiento de la madre")
        '
        'dtpFenMad
        '
        Me.dtpFenMad.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFenMad.Location = New System.Drawing.Point(352, 62)
        Me.dtpFenMad.Name = "dtpFenMad"
        Me.dtpFenMad.Size = New System.Drawing.Size(88, 20)
        Me.dtpFenMad.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFenMad, "Fecha de nacimiento de la madre")
        '
        'Label49
        '
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label49.Location = New System.Drawing.Point(440, 46)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(40, 16)
        Me.Label49.TabIndex = 150
        Me.Label49.Text = "Edad"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label49, "Edad de la madre")
        '
        'lblEdaMad
        '
        Me.lblEdaMad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEdaMad.Location = New System.Drawing.Point(440, 62)
        Me.lblEdaMad.Name = "lblEdaMad"
        Me.lblEdaMad.Size = New System.Drawing.Size(40, 20)
        Me.lblEdaMad.TabIndex = 151
        Me.lblEdaMad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblEdaMad, "Edad de la madre")
        '
        'Label51
        '
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label51.Location = New System.Drawing.Point(8, 46)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(344, 16)
        Me.Label51.TabIndex = 147
        Me.Label51.Text = "Nombre de la madre"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label51, "Nombre de la madre")
        '
        'txtNomMad
        '
        Me.txtNomMad.Location = New System.Drawing.Point(8, 62)
        Me.txtNomMad.MaxLength = 80
        Me.txtNomMad.Name = "txtNomMad"
        Me.txtNomMad.Size = New System.Drawing.Size(344, 20)
        Me.txtNomMad.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtNomMad, "Nombre de la madre")
        '
        'Label52
        '
        Me.Label52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label52.Location = New System.Drawing.Point(84, 47)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(72, 16)
        Me.Label52.TabIndex = 153
        Me.Label52.Text = "U.M.F."
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label52, "Unidad de Medicina Familiar")
        '
        'txtUmf
        '
        Me.txtUmf.Location = New System.Drawing.Point(84, 63)
        Me.txtUmf.MaxLength = 10
        Me.txtUmf.Name = "txtUmf"
        Me.txtUmf.Size = New System.Drawing.Size(72, 20)
        Me.txtUmf.TabIndex = 2
        Me.txtUmf.Text = "9999999999"
        Me.txtUmf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtUmf, "Unidad de Medicina Familiar")
        '
        'Label53
        '
        Me.Label53.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label53.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label53.Location = New System.Drawing.Point(4, 8)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(152, 16)
        Me.Label53.TabIndex = 155
        Me.Label53.Text = "Entidad Federativa"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label53, "Entidad Federativa")
        '
        'cmbEntFed
        '
        Me.cmbEntFed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEntFed.Items.AddRange(New Object() {"  0 - Sin Selección", "01 - Aguascalientes", "02 - Baja California", "03 - Baja California Sur", "04 - Campeche", "05 - Coahuila", "06 - Colima", "07 - Chiapas", "08 - Chihuahua", "09 - Distrito Federal", "10 - Durango", "11 - Guanajuato", "12 - Guerrero", "13 - Hidalgo", "14 - Jalisco", "15 - Estado de México", "16 - Michoacan", "17 - Morelos", "18 - Nayarit", "19 - Nuevo León", "20 - Oaxaca", "21 - Puebla", "22 - Querétaro", "23 - Quintana Roo", "24 - San Luis Potosí", "25 - Sinaloa", "26 - Sonora", "27 - Tabasco", "28 - Tamaulipas", "29 - Tlaxcala", "30 - Veracruz", "31 - Yucatán", "32 - Zacatecas"})
        Me.cmbEntFed.Location = New System.Drawing.Point(4, 24)
        Me.cmbEntFed.MaxLength = 1
        Me.cmbEntFed.Name = "cmbEntFed"
        Me.cmbEntFed.Size = New System.Drawing.Size(152, 21)
        Me.cmbEntFed.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbEntFed, "Area geográfica del salario mínimo")
        '
        'cmbTur
        '
        Me.cmbTur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTur.Items.AddRange(New Object() {"Diurna", "Nocturna", "Mixto", "Por hora", "Reducida", "Continuada", "Partida", "Por turnos", "Otra Jormada"})
        Me.cmbTur.Location = New System.Drawing.Point(280, 24)
        Me.cmbTur.MaxLength = 1
        Me.cmbTur.Name = "cmbTur"
        Me.cmbTur.Size = New System.Drawing.Size(80, 21)
        Me.cmbTur.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbTur, "Tipo de jornada: Diurna, nocturna, mixta, por hora, reducida, continuada, partid" & _
                "a, por turnos, etc")
        '
        'Label50
        '
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label50.Location = New System.Drawing.Point(526, 8)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(122, 16)
        Me.Label50.TabIndex = 140
        Me.Label50.Text = "CLABE"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label50, "Clabe interbancaria")
        '
        'txtClabe
        '
        Me.txtClabe.Location = New System.Drawing.Point(526, 24)
        Me.txtClabe.MaxLength = 18
        Me.txtClabe.Name = "txtClabe"
        Me.txtClabe.Size = New System.Drawing.Size(122, 20)
        Me.txtClabe.TabIndex = 3
        Me.txtClabe.Text = "123456789012345678"
        Me.ToolTip1.SetToolTip(Me.txtClabe, "Clabe interbancaria")
        '
        'lblCauBaj
        '
        Me.lblCauBaj.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCauBaj.Location = New System.Drawing.Point(437, 8)
        Me.lblCauBaj.Name = "lblCauBaj"
        Me.lblCauBaj.Size = New System.Drawing.Size(131, 16)
        Me.lblCauBaj.TabIndex = 121
        Me.lblCauBaj.Text = "Causa de baja"
        Me.lblCauBaj.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCauBaj, "Fecha de modificación de salario")
        Me.lblCauBaj.Visible = False
        '
        'cmbCauBaj
        '
        Me.cmbCauBaj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCauBaj.FormattingEnabled = True
        Me.cmbCauBaj.Items.AddRange(New Object() {"0 No asignada", "1 Término de contrato", "2 Separación voluntaria", "3 Abandono empleo", "4 Defunción", "5 Clausura", "6 Despido justificado", "7 Despido injustificado", "8 Otros"})
        Me.cmbCauBaj.Location = New System.Drawing.Point(437, 24)
        Me.cmbCauBaj.Name = "cmbCauBaj"
        Me.cmbCauBaj.Size = New System.Drawing.Size(131, 21)
        Me.cmbCauBaj.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbCauBaj, "Causa de baja")
        Me.cmbCauBaj.Visible = False
        '
        'chkNoPtu
        '
        Me.chkNoPtu.AutoSize = True
        Me.chkNoPtu.Location = New System.Drawing.Point(415, 87)
        Me.chkNoPtu.Name = "chkNoPtu"
        Me.chkNoPtu.Size = New System.Drawing.Size(59, 17)
        Me.chkNoPtu.TabIndex = 9
        Me.chkNoPtu.Text = "No Ptu"
        Me.ToolTip1.SetToolTip(Me.chkNoPtu, "No considerar al empleado para Ptu")
        Me.chkNoPtu.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(4, 47)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(80, 16)
        Me.Label54.TabIndex = 126
        Me.Label54.Text = "Compensación"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label54, "(18) Compensación")
        '
        'txtComp
        '
        Me.txtComp.Location = New System.Drawing.Point(4, 63)
        Me.txtComp.MaxLength = 10
        Me.txtComp.Name = "txtComp"
        Me.txtComp.Size = New System.Drawing.Size(80, 20)
        Me.txtComp.TabIndex = 1
        Me.txtComp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtComp, "Importe de Compensación por nómina (18)")
        '
        'txtCtaBcoDesp
        '
        Me.txtCtaBcoDesp.Location = New System.Drawing.Point(528, 46)
        Me.txtCtaBcoDesp.MaxLength = 19
        Me.txtCtaBcoDesp.Name = "txtCtaBcoDesp"
        Me.txtCtaBcoDesp.Size = New System.Drawing.Size(120, 20)
        Me.txtCtaBcoDesp.TabIndex = 9
        Me.txtCtaBcoDesp.Text = "0000 0000 0000 0000"
        Me.ToolTip1.SetToolTip(Me.txtCtaBcoDesp, "Cuenta Bancaria de Despensa")
        '
        'Label55
        '
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label55.Location = New System.Drawing.Point(428, 46)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(100, 20)
        Me.Label55.TabIndex = 139
        Me.Label55.Text = "Cta Bco Despensa"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label55, "Cuenta Bancaria de Despensa")
        '
        'lblTipReg
        '
        Me.lblTipReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTipReg.Location = New System.Drawing.Point(244, 9)
        Me.lblTipReg.Name = "lblTipReg"
        Me.lblTipReg.Size = New System.Drawing.Size(230, 20)
        Me.lblTipReg.TabIndex = 50
        Me.lblTipReg.Text = "Sueldos"
        Me.lblTipReg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTipReg, "Tipo de régimen")
        '
        'txtTipReg
        '
        Me.txtTipReg.ContextMenuStrip = Me.cmsConTipReg
        Me.txtTipReg.Location = New System.Drawing.Point(224, 10)
        Me.txtTipReg.MaxLength = 2
        Me.txtTipReg.Name = "txtTipReg"
        Me.txtTipReg.Size = New System.Drawing.Size(20, 20)
        Me.txtTipReg.TabIndex = 2
        Me.txtTipReg.Text = "99"
        Me.ToolTip1.SetToolTip(Me.txtTipReg, "Clic derecho para consultar tipos de régimen")
        '
        'cmsConTipReg
        '
        Me.cmsConTipReg.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTipoRegimenToolStripMenuItem})
        Me.cmsConTipReg.Name = "cmsConTipReg"
        Me.cmsConTipReg.Size = New System.Drawing.Size(213, 26)
        '
        'ConsultarTipoRegimenToolStripMenuItem
        '
        Me.ConsultarTipoRegimenToolStripMenuItem.Name = "ConsultarTipoRegimenToolStripMenuItem"
        Me.ConsultarTipoRegimenToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ConsultarTipoRegimenToolStripMenuItem.Text = "&Consultar tipo de régimen"
        '
        'Label56
        '
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label56.Location = New System.Drawing.Point(8, 46)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(72, 20)
        Me.Label56.TabIndex = 141
        Me.Label56.Text = "Contrato Sat"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label56, "Tipo de contrato Sat")
        '
        'txtTipCto
        '
        Me.txtTipCto.ContextMenuStrip = Me.cmsTipCto
        Me.txtTipCto.Location = New System.Drawing.Point(80, 46)
        Me.txtTipCto.MaxLength = 2
        Me.txtTipCto.Name = "txtTipCto"
        Me.txtTipCto.Size = New System.Drawing.Size(20, 20)
        Me.txtTipCto.TabIndex = 8
        Me.txtTipCto.Text = "99"
        Me.ToolTip1.SetToolTip(Me.txtTipCto, "Clic derecho para consultar tipos de contrato")
        '
        'cmsTipCto
        '
        Me.cmsTipCto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarTipoDeContratoToolStripMenuItem})
        Me.cmsTipCto.Name = "cmsTipCto"
        Me.cmsTipCto.Size = New System.Drawing.Size(214, 26)
        '
        'ConsultarTipoDeContratoToolStripMenuItem
        '
        Me.ConsultarTipoDeContratoToolStripMenuItem.Name = "ConsultarTipoDeContratoToolStripMenuItem"
        Me.ConsultarTipoDeContratoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ConsultarTipoDeContratoToolStripMenuItem.Text = "&Consultar tipo de contrato"
        '
        'lblTipCto
        '
        Me.lblTipCto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTipCto.Location = New System.Drawing.Point(100, 46)
        Me.lblTipCto.Name = "lblTipCto"
        Me.lblTipCto.Size = New System.Drawing.Size(328, 20)
        Me.lblTipCto.TabIndex = 142
        Me.lblTipCto.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTipCto, "Tipo de contrato Sat")
        '
        'Label57
        '
        Me.Label57.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label57.Location = New System.Drawing.Point(170, 29)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(100, 20)
        Me.Label57.TabIndex = 146
        Me.Label57.Text = "Entidad Federtiva"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label57, "Entidad Federativa en donde presta el servicio")
        '
        'cstrNombreEstado
        '
        Me.cstrNombreEstado.ContextMenuStrip = Me.cmsConEdo
        Me.cstrNombreEstado.Location = New System.Drawing.Point(270, 29)
        Me.cstrNombreEstado.MaxLength = 3
        Me.cstrNombreEstado.Name = "cstrNombreEstado"
        Me.cstrNombreEstado.Size = New System.Drawing.Size(32, 20)
        Me.cstrNombreEstado.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cstrNombreEstado, "Clic dereccho para consultar entidades federativas")
        '
        'cmsConEdo
        '
        Me.cmsConEdo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarEstadosToolStripMenuItem})
        Me.cmsConEdo.Name = "ContextMenuStrip1"
        Me.cmsConEdo.Size = New System.Drawing.Size(169, 26)
        '
        'ConsultarEstadosToolStripMenuItem
        '
        Me.ConsultarEstadosToolStripMenuItem.Name = "ConsultarEstadosToolStripMenuItem"
        Me.ConsultarEstadosToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ConsultarEstadosToolStripMenuItem.Text = "&Consultar estados"
        '
        'chkAplPre
        '
        Me.chkAplPre.Location = New System.Drawing.Point(8, 54)
        Me.chkAplPre.Name = "chkAplPre"
        Me.chkAplPre.Size = New System.Drawing.Size(106, 16)
        Me.chkAplPre.TabIndex = 48
        Me.chkAplPre.Text = "Aplicar premios"
        Me.ToolTip1.SetToolTip(Me.chkAplPre, "Aplicar Premios por puntualidad y asistencia en método GAM")
        '
        'Label58
        '
        Me.Label58.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label58.Location = New System.Drawing.Point(170, 9)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(54, 20)
        Me.Label58.TabIndex = 48
        Me.Label58.Text = "Tipo"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label58, "Tipo de régimen")
        '
        'Label59
        '
        Me.Label59.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label59.Location = New System.Drawing.Point(117, 48)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(54, 22)
        Me.Label59.TabIndex = 49
        Me.Label59.Text = "Régimen"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label59, "Régimen fiscal")
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(169, 49)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(303, 21)
        Me.cmbRegFis.TabIndex = 168
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Forma de Pago")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(7, 655)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 47
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkNoPtu)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtInt)
        Me.GroupBox2.Controls.Add(Me.txtExt)
        Me.GroupBox2.Controls.Add(Me.txtMat)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.txtDom)
        Me.GroupBox2.Controls.Add(Me.txtCol)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.txtCiu)
        Me.GroupBox2.Controls.Add(Me.lblCiu)
        Me.GroupBox2.Controls.Add(Me.txtCp)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtNom)
        Me.GroupBox2.Controls.Add(Me.txtPat)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 110)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtTel)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.txtEma)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.txtIms)
        Me.GroupBox5.Controls.Add(Me.txtCur)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(656, 32)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblAnt)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.dtpFecMod)
        Me.GroupBox3.Controls.Add(Me.Label43)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.dtpFecIng)
        Me.GroupBox3.Controls.Add(Me.dtpFecBaj)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.Label38)
        Me.GroupBox3.Controls.Add(Me.txtSuePer)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.cmbUniBas)
        Me.GroupBox3.Controls.Add(Me.txtCanBas)
        Me.GroupBox3.Controls.Add(Me.Label37)
        Me.GroupBox3.Controls.Add(Me.cmbBasSue)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.txtSueInt)
        Me.GroupBox3.Controls.Add(Me.SueInt)
        Me.GroupBox3.Controls.Add(Me.chkBaj)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 462)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(656, 48)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtClaCon)
        Me.GroupBox6.Controls.Add(Me.lblClaCon)
        Me.GroupBox6.Controls.Add(Me.Label39)
        Me.GroupBox6.Controls.Add(Me.lblGpo)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.txtGpo)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.txtDep)
        Me.GroupBox6.Controls.Add(Me.lblDep)
        Me.GroupBox6.Controls.Add(Me.lblPue)
        Me.GroupBox6.Controls.Add(Me.txtPue)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 248)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(656, 89)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmbRegFis)
        Me.GroupBox7.Controls.Add(Me.txtTipReg)
        Me.GroupBox7.Controls.Add(Me.Label58)
        Me.GroupBox7.Controls.Add(Me.chkAplPre)
        Me.GroupBox7.Controls.Add(Me.lblTipReg)
        Me.GroupBox7.Controls.Add(Me.Label59)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.txtEmp)
        Me.GroupBox7.Controls.Add(Me.cstrNombreEstado)
        Me.GroupBox7.Controls.Add(Me.lblEdo)
        Me.GroupBox7.Controls.Add(Me.Label57)
        Me.GroupBox7.Controls.Add(Me.txtRfc)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(480, 76)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        '
        'lblEdo
        '
        Me.lblEdo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEdo.Location = New System.Drawing.Point(302, 29)
        Me.lblEdo.Name = "lblEdo"
        Me.lblEdo.Size = New System.Drawing.Size(172, 20)
        Me.lblEdo.TabIndex = 145
        Me.lblEdo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label50)
        Me.GroupBox9.Controls.Add(Me.txtClabe)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.dtpFecNac)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.lblEdad)
        Me.GroupBox9.Controls.Add(Me.txtCiuNac)
        Me.GroupBox9.Controls.Add(Me.lblCiuNac)
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.txtCta)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 339)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(656, 48)
        Me.GroupBox9.TabIndex = 5
        Me.GroupBox9.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cmbTra)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.Label17)
        Me.GroupBox8.Controls.Add(Me.cmbPla)
        Me.GroupBox8.Controls.Add(Me.cmbTip)
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.Label55)
        Me.GroupBox8.Controls.Add(Me.txtCtaBcoDesp)
        Me.GroupBox8.Controls.Add(Me.cmbTur)
        Me.GroupBox8.Controls.Add(Me.txtTipCto)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Controls.Add(Me.cmbEmp)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.Label31)
        Me.GroupBox8.Controls.Add(Me.cmbIms)
        Me.GroupBox8.Controls.Add(Me.cmbEdoCiv)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.cmbSex)
        Me.GroupBox8.Controls.Add(Me.lblTipCto)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 389)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(656, 71)
        Me.GroupBox8.TabIndex = 6
        Me.GroupBox8.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbCauBaj)
        Me.GroupBox4.Controls.Add(Me.lblCauBaj)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.txtTelCasoEmerg)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.txtCasoEmerg)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.cmbTipSan)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 511)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(656, 48)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label47)
        Me.GroupBox11.Controls.Add(Me.dtpFenMad)
        Me.GroupBox11.Controls.Add(Me.Label49)
        Me.GroupBox11.Controls.Add(Me.lblEdaMad)
        Me.GroupBox11.Controls.Add(Me.Label51)
        Me.GroupBox11.Controls.Add(Me.txtNomMad)
        Me.GroupBox11.Controls.Add(Me.Label40)
        Me.GroupBox11.Controls.Add(Me.dtpFenPad)
        Me.GroupBox11.Controls.Add(Me.Label44)
        Me.GroupBox11.Controls.Add(Me.lblEdaPad)
        Me.GroupBox11.Controls.Add(Me.Label48)
        Me.GroupBox11.Controls.Add(Me.txtNomPad)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 561)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(488, 88)
        Me.GroupBox11.TabIndex = 9
        Me.GroupBox11.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label54)
        Me.GroupBox10.Controls.Add(Me.Label53)
        Me.GroupBox10.Controls.Add(Me.txtComp)
        Me.GroupBox10.Controls.Add(Me.cmbEntFed)
        Me.GroupBox10.Controls.Add(Me.Label52)
        Me.GroupBox10.Controls.Add(Me.txtUmf)
        Me.GroupBox10.Location = New System.Drawing.Point(504, 561)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(160, 88)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        '
        'chkNoSub
        '
        Me.chkNoSub.Location = New System.Drawing.Point(508, 655)
        Me.chkNoSub.Name = "chkNoSub"
        Me.chkNoSub.Size = New System.Drawing.Size(106, 16)
        Me.chkNoSub.TabIndex = 49
        Me.chkNoSub.Text = "No subsidio"
        Me.ToolTip1.SetToolTip(Me.chkNoSub, "No aplicar subsidio. 2do empleo.")
        '
        'frmNom_AltaEmpleados
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(669, 695)
        Me.Controls.Add(Me.chkNoSub)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_AltaEmpleados"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Alta de Empleados"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConTipReg.ResumeLayout(False)
        Me.cmsTipCto.ResumeLayout(False)
        Me.cmsConEdo.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
