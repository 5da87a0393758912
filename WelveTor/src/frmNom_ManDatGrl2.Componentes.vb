Partial Class frmNom_ManDatGrl2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ManDatGrl2))
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCur = New ControlTextBoxString.clase_TextBoxString
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtFol = New ControlTextBoxString.clase_TextBoxString
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.lblPai = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.lblEdo = New System.Windows.Forms.Label
        Me.txtNomCom = New ControlTextBoxString.clase_TextBoxString
        Me.txtCiu = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuCiu = New System.Windows.Forms.ContextMenu
        Me.mncCiu = New System.Windows.Forms.MenuItem
        Me.mncAltaCiudades = New System.Windows.Forms.MenuItem
        Me.lblCiu = New System.Windows.Forms.Label
        Me.txtNum = New ControlTextBoxString.clase_TextBoxString
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtMun = New ControlTextBoxString.clase_TextBoxString
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtCp = New ControlTextBoxString.clase_TextBoxString
        Me.txtRfc = New ControlTextBoxString.clase_TextBoxString
        Me.txtCol = New ControlTextBoxString.clase_TextBoxString
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDom = New ControlTextBoxString.clase_TextBoxString
        Me.lblEmp = New System.Windows.Forms.Label
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCer = New System.Windows.Forms.Label
        Me.lblSel = New System.Windows.Forms.Label
        Me.lblCad = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNumCer = New ControlTextBoxString.clase_TextBoxString
        Me.Label9 = New System.Windows.Forms.Label
        Me.btnCer = New System.Windows.Forms.Button
        Me.btnSel = New System.Windows.Forms.Button
        Me.txtPsw = New ControlTextBoxString.clase_TextBoxString
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtSer = New ControlTextBoxString.clase_TextBoxString
        Me.Label6 = New System.Windows.Forms.Label
        Me.PicCfd = New System.Windows.Forms.PictureBox
        Me.btnMismos = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.lblPaiE = New System.Windows.Forms.Label
        Me.lblEdoE = New System.Windows.Forms.Label
        Me.txtCiuE = New ControlTextBoxString.clase_TextBoxString
        Me.cmsCiu2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarCiudadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDeCiudadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCiuE = New System.Windows.Forms.Label
        Me.txtNumE = New ControlTextBoxString.clase_TextBoxString
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtMunE = New ControlTextBoxString.clase_TextBoxString
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtCpE = New ControlTextBoxString.clase_TextBoxString
        Me.txtColE = New ControlTextBoxString.clase_TextBoxString
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtDomE = New ControlTextBoxString.clase_TextBoxString
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtLugExp = New ControlTextBoxString.clase_TextBoxString
        Me.txtTel = New ControlTextBoxString.clase_TextBoxString
        Me.txtFax = New ControlTextBoxString.clase_TextBoxString
        Me.txtEma = New ControlTextBoxString.clase_TextBoxString
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtRegInf = New ControlTextBoxString.clase_TextBoxString
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtRegImss = New ControlTextBoxString.clase_TextBoxString
        Me.Label35 = New System.Windows.Forms.Label
        Me.cmbEntFed = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmbZon = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtRfcRepLeg = New ControlTextBoxString.clase_TextBoxString
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtNomRepLeg = New ControlTextBoxString.clase_TextBoxString
        Me.Label41 = New System.Windows.Forms.Label
        Me.cmbCondPago = New System.Windows.Forms.ComboBox
        Me.cmbForPag = New System.Windows.Forms.ComboBox
        Me.cmbMetPag = New System.Windows.Forms.ComboBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.cmbUsoCfdi = New System.Windows.Forms.ComboBox
        Me.cmbRegFis = New System.Windows.Forms.ComboBox
        Me.cmsRegFis = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarRegimenFiscalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicCfd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsCiu2.SuspendLayout()
        Me.cmsRegFis.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 622)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 45
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCur)
        Me.GroupBox1.Controls.Add(Me.Label42)
        Me.GroupBox1.Controls.Add(Me.txtFol)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.lblPai)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.lblEdo)
        Me.GroupBox1.Controls.Add(Me.txtNomCom)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.txtNum)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtMun)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtCp)
        Me.GroupBox1.Controls.Add(Me.txtRfc)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.GroupBox1.Controls.Add(Me.lblEmp)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(576, 186)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtCur
        '
        Me.txtCur.Location = New System.Drawing.Point(419, 156)
        Me.txtCur.MaxLength = 20
        Me.txtCur.Name = "txtCur"
        Me.txtCur.Size = New System.Drawing.Size(144, 20)
        Me.txtCur.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtCur, "Clave única de registro de población.")
        '
        'Label42
        '
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Location = New System.Drawing.Point(384, 156)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(35, 20)
        Me.Label42.TabIndex = 62
        Me.Label42.Text = "Curp"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label42, "Clave única de registro de población.")
        '
        'txtFol
        '
        Me.txtFol.Location = New System.Drawing.Point(224, 156)
        Me.txtFol.MaxLength = 20
        Me.txtFol.Name = "txtFol"
        Me.txtFol.Size = New System.Drawing.Size(152, 20)
        Me.txtFol.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtFol, "Folio fiscal")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(8, 136)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 20)
        Me.Label18.TabIndex = 61
        Me.Label18.Text = "Municipio"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label18, "Municipio o Delegación")
        '
        'Label40
        '
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label40.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label40.Location = New System.Drawing.Point(192, 156)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(32, 20)
        Me.Label40.TabIndex = 54
        Me.Label40.Text = "Folio"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPai
        '
        Me.lblPai.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPai.Location = New System.Drawing.Point(72, 116)
        Me.lblPai.Name = "lblPai"
        Me.lblPai.Size = New System.Drawing.Size(288, 20)
        Me.lblPai.TabIndex = 60
        Me.lblPai.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPai, "Nombre del Pais")
        '
        'Label39
        '
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label39.Location = New System.Drawing.Point(8, 36)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(64, 20)
        Me.Label39.TabIndex = 52
        Me.Label39.Text = "Comercial"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label39, "Nombre Comercial")
        '
        'lblEdo
        '
        Me.lblEdo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEdo.Location = New System.Drawing.Point(371, 96)
        Me.lblEdo.Name = "lblEdo"
        Me.lblEdo.Size = New System.Drawing.Size(192, 20)
        Me.lblEdo.TabIndex = 59
        Me.lblEdo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEdo, "Nombre del Estado")
        '
        'txtNomCom
        '
        Me.txtNomCom.Location = New System.Drawing.Point(72, 36)
        Me.txtNomCom.MaxLength = 80
        Me.txtNomCom.Name = "txtNomCom"
        Me.txtNomCom.Size = New System.Drawing.Size(491, 20)
        Me.txtNomCom.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNomCom, "Nombre del cliente")
        '
        'txtCiu
        '
        Me.txtCiu.ContextMenu = Me.cmnuCiu
        Me.txtCiu.Location = New System.Drawing.Point(72, 96)
        Me.txtCiu.MaxLength = 3
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.Size = New System.Drawing.Size(32, 20)
        Me.txtCiu.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtCiu, "Clic derecho, para consultar ciudades")
        '
        'cmnuCiu
        '
        Me.cmnuCiu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncCiu, Me.mncAltaCiudades})
        '
        'mncCiu
        '
        Me.mncCiu.Index = 0
        Me.mncCiu.Text = "Consultar ciudades"
        '
        'mncAltaCiudades
        '
        Me.mncAltaCiudades.Index = 1
        Me.mncAltaCiudades.Text = "Alta de ciudades"
        '
        'lblCiu
        '
        Me.lblCiu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCiu.Location = New System.Drawing.Point(104, 96)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(211, 20)
        Me.lblCiu.TabIndex = 58
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Nombre de la ciudad")
        '
        'txtNum
        '
        Me.txtNum.Location = New System.Drawing.Point(523, 56)
        Me.txtNum.MaxLength = 10
        Me.txtNum.Name = "txtNum"
        Me.txtNum.Size = New System.Drawing.Size(40, 20)
        Me.txtNum.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtNum, "Número")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(499, 56)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 20)
        Me.Label17.TabIndex = 56
        Me.Label17.Text = "No"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label17, "Número")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(8, 116)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 20)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "Pais"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label16, "Pais")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(315, 96)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 20)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "Estado"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Estado")
        '
        'txtMun
        '
        Me.txtMun.Location = New System.Drawing.Point(72, 136)
        Me.txtMun.MaxLength = 80
        Me.txtMun.Name = "txtMun"
        Me.txtMun.Size = New System.Drawing.Size(491, 20)
        Me.txtMun.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtMun, "Municipi o delegación")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(360, 116)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Cp"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Codigo postal")
        '
        'txtCp
        '
        Me.txtCp.Location = New System.Drawing.Point(384, 116)
        Me.txtCp.MaxLength = 5
        Me.txtCp.Name = "txtCp"
        Me.txtCp.Size = New System.Drawing.Size(40, 20)
        Me.txtCp.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCp, "Registro federal de causantes")
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(72, 156)
        Me.txtRfc.MaxLength = 20
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.Size = New System.Drawing.Size(120, 20)
        Me.txtRfc.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de causantes")
        '
        'txtCol
        '
        Me.txtCol.Location = New System.Drawing.Point(72, 76)
        Me.txtCol.MaxLength = 80
        Me.txtCol.Name = "txtCol"
        Me.txtCol.Size = New System.Drawing.Size(491, 20)
        Me.txtCol.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCol, "Colonia o fraccionamiento")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Rfc"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 20)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Ciudad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Ciudad")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 20)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Colonia"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Colonia o fraccionamiento")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Dirección"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Domicilio fiscal de la empresa")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Nombre "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Nombre fiscal de la empresa.  Empresa autorizada.")
        '
        'txtDom
        '
        Me.txtDom.Location = New System.Drawing.Point(72, 56)
        Me.txtDom.MaxLength = 80
        Me.txtDom.Name = "txtDom"
        Me.txtDom.Size = New System.Drawing.Size(427, 20)
        Me.txtDom.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDom, "Domicilio fiscal de la empresa")
        '
        'lblEmp
        '
        Me.lblEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEmp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmp.ForeColor = System.Drawing.Color.Blue
        Me.lblEmp.Location = New System.Drawing.Point(72, 16)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(491, 20)
        Me.lblEmp.TabIndex = 47
        Me.lblEmp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEmp, "Nombre fiscal de la empresa.  Empresa autorizada.")
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'lblCer
        '
        Me.lblCer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCer.Location = New System.Drawing.Point(32, 136)
        Me.lblCer.Name = "lblCer"
        Me.lblCer.Size = New System.Drawing.Size(826, 20)
        Me.lblCer.TabIndex = 29
        Me.lblCer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCer, "Certificado de facturación electrónica")
        '
        'lblSel
        '
        Me.lblSel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSel.Location = New System.Drawing.Point(32, 96)
        Me.lblSel.Name = "lblSel"
        Me.lblSel.Size = New System.Drawing.Size(826, 20)
        Me.lblSel.TabIndex = 28
        Me.lblSel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSel, "Sello de facturación electrónica")
        '
        'lblCad
        '
        Me.lblCad.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCad.Location = New System.Drawing.Point(248, 184)
        Me.lblCad.Name = "lblCad"
        Me.lblCad.Size = New System.Drawing.Size(88, 20)
        Me.lblCad.TabIndex = 27
        Me.lblCad.Text = "2010-12-31"
        Me.lblCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCad, "Fecha de caducidad")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(248, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Caducidad"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Fecha de caducidad")
        '
        'dtpFec
        '
        Me.dtpFec.Enabled = False
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(160, 184)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de Salida")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(160, 168)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de caducidad")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(32, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 16)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Número de Certificado"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Número de Certificado")
        '
        'txtNumCer
        '
        Me.txtNumCer.Enabled = False
        Me.txtNumCer.Location = New System.Drawing.Point(32, 184)
        Me.txtNumCer.MaxLength = 20
        Me.txtNumCer.Name = "txtNumCer"
        Me.txtNumCer.Size = New System.Drawing.Size(128, 20)
        Me.txtNumCer.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtNumCer, "Número de Certificado")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(32, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(826, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Certificado de Sello Digital (CSD)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Certificado de Sello Digital (CSD)")
        '
        'btnCer
        '
        Me.btnCer.Image = CType(resources.GetObject("btnCer.Image"), System.Drawing.Image)
        Me.btnCer.Location = New System.Drawing.Point(8, 136)
        Me.btnCer.Name = "btnCer"
        Me.btnCer.Size = New System.Drawing.Size(24, 24)
        Me.btnCer.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnCer, "Explorador")
        '
        'btnSel
        '
        Me.btnSel.Image = CType(resources.GetObject("btnSel.Image"), System.Drawing.Image)
        Me.btnSel.Location = New System.Drawing.Point(8, 96)
        Me.btnSel.Name = "btnSel"
        Me.btnSel.Size = New System.Drawing.Size(24, 24)
        Me.btnSel.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnSel, "Explorador")
        '
        'txtPsw
        '
        Me.txtPsw.Location = New System.Drawing.Point(858, 95)
        Me.txtPsw.MaxLength = 50
        Me.txtPsw.Name = "txtPsw"
        Me.txtPsw.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw.Size = New System.Drawing.Size(118, 20)
        Me.txtPsw.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtPsw, "Password de Sello")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(858, 79)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 16)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Contraseña"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Contraseña")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(32, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(826, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Cerificado de Firma Electrónica Avanzada (FEA)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Cerificado de Firma Electrónica Avanzada (FEA)")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(446, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(88, 28)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Factura electrónica activada")
        '
        'txtSer
        '
        Me.txtSer.Location = New System.Drawing.Point(32, 56)
        Me.txtSer.MaxLength = 10
        Me.txtSer.Name = "txtSer"
        Me.txtSer.Size = New System.Drawing.Size(96, 20)
        Me.txtSer.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSer, "Serie de facturación electrónica")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(32, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Serie"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Serie de facturación electrónica")
        '
        'PicCfd
        '
        Me.PicCfd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicCfd.Image = CType(resources.GetObject("PicCfd.Image"), System.Drawing.Image)
        Me.PicCfd.Location = New System.Drawing.Point(858, 12)
        Me.PicCfd.Name = "PicCfd"
        Me.PicCfd.Size = New System.Drawing.Size(118, 64)
        Me.PicCfd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicCfd.TabIndex = 129
        Me.PicCfd.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicCfd, "Comprobante Fiscal Digital")
        '
        'btnMismos
        '
        Me.btnMismos.Location = New System.Drawing.Point(531, 75)
        Me.btnMismos.Name = "btnMismos"
        Me.btnMismos.Size = New System.Drawing.Size(32, 21)
        Me.btnMismos.TabIndex = 62
        Me.btnMismos.Text = "Me"
        Me.ToolTip1.SetToolTip(Me.btnMismos, "Asignar mismos valores del emisir")
        Me.btnMismos.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(8, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 20)
        Me.Label19.TabIndex = 61
        Me.Label19.Text = "Municipio"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label19, "Municipio o Delegación")
        '
        'lblPaiE
        '
        Me.lblPaiE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPaiE.Location = New System.Drawing.Point(64, 76)
        Me.lblPaiE.Name = "lblPaiE"
        Me.lblPaiE.Size = New System.Drawing.Size(296, 20)
        Me.lblPaiE.TabIndex = 60
        Me.lblPaiE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPaiE, "Nombre del País")
        '
        'lblEdoE
        '
        Me.lblEdoE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEdoE.Location = New System.Drawing.Point(384, 56)
        Me.lblEdoE.Name = "lblEdoE"
        Me.lblEdoE.Size = New System.Drawing.Size(179, 20)
        Me.lblEdoE.TabIndex = 59
        Me.lblEdoE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblEdoE, "Nombre del Estado")
        '
        'txtCiuE
        '
        Me.txtCiuE.ContextMenu = Me.cmnuCiu
        Me.txtCiuE.ContextMenuStrip = Me.cmsCiu2
        Me.txtCiuE.Location = New System.Drawing.Point(64, 56)
        Me.txtCiuE.MaxLength = 3
        Me.txtCiuE.Name = "txtCiuE"
        Me.txtCiuE.Size = New System.Drawing.Size(32, 20)
        Me.txtCiuE.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCiuE, "Clic derecho, para consultar ciudades")
        '
        'cmsCiu2
        '
        Me.cmsCiu2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarCiudadesToolStripMenuItem, Me.AltaDeCiudadesToolStripMenuItem})
        Me.cmsCiu2.Name = "cmsCiu2"
        Me.cmsCiu2.Size = New System.Drawing.Size(176, 48)
        '
        'ConsultarCiudadesToolStripMenuItem
        '
        Me.ConsultarCiudadesToolStripMenuItem.Name = "ConsultarCiudadesToolStripMenuItem"
        Me.ConsultarCiudadesToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ConsultarCiudadesToolStripMenuItem.Text = "&Consultar ciudades"
        '
        'AltaDeCiudadesToolStripMenuItem
        '
        Me.AltaDeCiudadesToolStripMenuItem.Name = "AltaDeCiudadesToolStripMenuItem"
        Me.AltaDeCiudadesToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.AltaDeCiudadesToolStripMenuItem.Text = "&Alta de ciudades"
        '
        'lblCiuE
        '
        Me.lblCiuE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCiuE.Location = New System.Drawing.Point(96, 56)
        Me.lblCiuE.Name = "lblCiuE"
        Me.lblCiuE.Size = New System.Drawing.Size(232, 20)
        Me.lblCiuE.TabIndex = 58
        Me.lblCiuE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiuE, "Nombre de la ciudad")
        '
        'txtNumE
        '
        Me.txtNumE.Location = New System.Drawing.Point(523, 16)
        Me.txtNumE.MaxLength = 10
        Me.txtNumE.Name = "txtNumE"
        Me.txtNumE.Size = New System.Drawing.Size(40, 20)
        Me.txtNumE.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNumE, "Número")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(499, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 20)
        Me.Label22.TabIndex = 56
        Me.Label22.Text = "No"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label22, "Número")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(8, 76)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 20)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "País"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label23, "País")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(328, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 20)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "Estado"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Estado")
        '
        'txtMunE
        '
        Me.txtMunE.Location = New System.Drawing.Point(64, 96)
        Me.txtMunE.MaxLength = 80
        Me.txtMunE.Name = "txtMunE"
        Me.txtMunE.Size = New System.Drawing.Size(499, 20)
        Me.txtMunE.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtMunE, "Municipi o delegación")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(360, 76)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 20)
        Me.Label25.TabIndex = 49
        Me.Label25.Text = "Cp"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label25, "Codigo postal")
        '
        'txtCpE
        '
        Me.txtCpE.Location = New System.Drawing.Point(384, 76)
        Me.txtCpE.MaxLength = 5
        Me.txtCpE.Name = "txtCpE"
        Me.txtCpE.Size = New System.Drawing.Size(40, 20)
        Me.txtCpE.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtCpE, "Registro federal de causantes")
        '
        'txtColE
        '
        Me.txtColE.Location = New System.Drawing.Point(64, 36)
        Me.txtColE.MaxLength = 80
        Me.txtColE.Name = "txtColE"
        Me.txtColE.Size = New System.Drawing.Size(499, 20)
        Me.txtColE.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtColE, "Colonia o fraccionamiento")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(8, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(56, 20)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Ciudad"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label27, "Ciudad")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(8, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 20)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Colonia"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label28, "Colonia o fraccionamiento")
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(8, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(56, 20)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Dirección"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label29, "Domicilio fiscal de la empresa")
        '
        'txtDomE
        '
        Me.txtDomE.Location = New System.Drawing.Point(64, 16)
        Me.txtDomE.MaxLength = 80
        Me.txtDomE.Name = "txtDomE"
        Me.txtDomE.Size = New System.Drawing.Size(435, 20)
        Me.txtDomE.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtDomE, "Domicilio fiscal de la empresa")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(9, 92)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(386, 16)
        Me.Label21.TabIndex = 135
        Me.Label21.Text = "Método de Pago"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label21, "Método de Pago")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(9, 52)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(386, 16)
        Me.Label20.TabIndex = 133
        Me.Label20.Text = "Forma de Pago"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Forma de Pago")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(8, 13)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(387, 16)
        Me.Label26.TabIndex = 132
        Me.Label26.Text = "Régimen Fiscal"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Régimen Fiscal")
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(8, 116)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(110, 20)
        Me.Label30.TabIndex = 140
        Me.Label30.Text = "Lugar de expedición"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label30, "Municipio o Delegación")
        '
        'txtLugExp
        '
        Me.txtLugExp.Location = New System.Drawing.Point(118, 116)
        Me.txtLugExp.MaxLength = 20
        Me.txtLugExp.Name = "txtLugExp"
        Me.txtLugExp.Size = New System.Drawing.Size(181, 20)
        Me.txtLugExp.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtLugExp, "Lugar de expedición")
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(72, 8)
        Me.txtTel.MaxLength = 60
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(145, 20)
        Me.txtTel.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTel, "Teléfonos")
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(250, 8)
        Me.txtFax.MaxLength = 60
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(145, 20)
        Me.txtFax.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtFax, "Fax")
        '
        'txtEma
        '
        Me.txtEma.Location = New System.Drawing.Point(72, 28)
        Me.txtEma.MaxLength = 60
        Me.txtEma.Name = "txtEma"
        Me.txtEma.Size = New System.Drawing.Size(323, 20)
        Me.txtEma.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtEma, "e-mail.  Dirección electrónica.")
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Location = New System.Drawing.Point(198, 48)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(56, 20)
        Me.Label33.TabIndex = 41
        Me.Label33.Text = "Infonavit"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label33, "Número de registro en Infonavit")
        '
        'txtRegInf
        '
        Me.txtRegInf.Location = New System.Drawing.Point(254, 48)
        Me.txtRegInf.MaxLength = 20
        Me.txtRegInf.Name = "txtRegInf"
        Me.txtRegInf.Size = New System.Drawing.Size(141, 20)
        Me.txtRegInf.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtRegInf, "Número de registro en Infonavit")
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label34.Location = New System.Drawing.Point(8, 48)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(64, 20)
        Me.Label34.TabIndex = 39
        Me.Label34.Text = "Reg IMSS"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label34, "Número de registro en IMSS")
        '
        'txtRegImss
        '
        Me.txtRegImss.Location = New System.Drawing.Point(72, 48)
        Me.txtRegImss.MaxLength = 20
        Me.txtRegImss.Name = "txtRegImss"
        Me.txtRegImss.Size = New System.Drawing.Size(112, 20)
        Me.txtRegImss.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtRegImss, "Número de registro en IMSS")
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label35.Location = New System.Drawing.Point(138, 68)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(104, 21)
        Me.Label35.TabIndex = 54
        Me.Label35.Text = "Entidad Federativa"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label35, "Entidad Federativa")
        '
        'cmbEntFed
        '
        Me.cmbEntFed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEntFed.Items.AddRange(New Object() {"  0 - Sin Selección", "01 - Aguascalientes", "02 - Baja California", "03 - Baja California Sur", "04 - Campeche", "05 - Coahuila", "06 - Colima", "07 - Chiapas", "08 - Chihuahua", "09 - Distrito Federal", "10 - Durango", "11 - Guanajuato", "12 - Guerrero", "13 - Hidalgo", "14 - Jalisco", "15 - Estado de México", "16 - Michoacan", "17 - Morelos", "18 - Nayarit", "19 - Nuevo León", "20 - Oaxaca", "21 - Puebla", "22 - Querétaro", "23 - Quintana Roo", "24 - San Luis Potosí", "25 - Sinaloa", "26 - Sonora", "27 - Tabasco", "28 - Tamaulipas", "29 - Tlaxcala", "30 - Veracruz", "31 - Yucatán", "32 - Zacatecas"})
        Me.cmbEntFed.Location = New System.Drawing.Point(242, 68)
        Me.cmbEntFed.Name = "cmbEntFed"
        Me.cmbEntFed.Size = New System.Drawing.Size(152, 21)
        Me.cmbEntFed.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbEntFed, "Area geográfica del salario mínimo")
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label36.Location = New System.Drawing.Point(8, 68)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 21)
        Me.Label36.TabIndex = 52
        Me.Label36.Text = "Area"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label36, "Area geográfica del salario mínimo")
        '
        'cmbZon
        '
        Me.cmbZon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZon.Items.AddRange(New Object() {"", "A", "B", "C"})
        Me.cmbZon.Location = New System.Drawing.Point(72, 68)
        Me.cmbZon.Name = "cmbZon"
        Me.cmbZon.Size = New System.Drawing.Size(40, 21)
        Me.cmbZon.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbZon, "Area geográfica del salario mínimo")
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Location = New System.Drawing.Point(8, 109)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(64, 20)
        Me.Label37.TabIndex = 41
        Me.Label37.Text = "Rfc "
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label37, "Rfc del representante legal")
        '
        'txtRfcRepLeg
        '
        Me.txtRfcRepLeg.Location = New System.Drawing.Point(72, 109)
        Me.txtRfcRepLeg.MaxLength = 20
        Me.txtRfcRepLeg.Name = "txtRfcRepLeg"
        Me.txtRfcRepLeg.Size = New System.Drawing.Size(128, 20)
        Me.txtRfcRepLeg.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtRfcRepLeg, "Rfc del representante legal")
        '
        'Label38
        '
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label38.Location = New System.Drawing.Point(8, 89)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(64, 20)
        Me.Label38.TabIndex = 39
        Me.Label38.Text = "Rep Legal"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label38, "Nombre del representante legal")
        '
        'txtNomRepLeg
        '
        Me.txtNomRepLeg.Location = New System.Drawing.Point(72, 89)
        Me.txtNomRepLeg.MaxLength = 80
        Me.txtNomRepLeg.Name = "txtNomRepLeg"
        Me.txtNomRepLeg.Size = New System.Drawing.Size(323, 20)
        Me.txtNomRepLeg.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.txtNomRepLeg, "Nombre del representante legal")
        '
        'Label41
        '
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label41.Location = New System.Drawing.Point(8, 170)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(118, 16)
        Me.Label41.TabIndex = 136
        Me.Label41.Text = "Condiciones de Pago"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label41, "Método de Pago")
        '
        'cmbCondPago
        '
        Me.cmbCondPago.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCondPago.FormattingEnabled = True
        Me.cmbCondPago.Items.AddRange(New Object() {"CONTADO", "CREDITO"})
        Me.cmbCondPago.Location = New System.Drawing.Point(8, 186)
        Me.cmbCondPago.Name = "cmbCondPago"
        Me.cmbCondPago.Size = New System.Drawing.Size(119, 21)
        Me.cmbCondPago.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbCondPago, "Condiciones de Pago")
        '
        'cmbForPag
        '
        Me.cmbForPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbForPag.FormattingEnabled = True
        Me.cmbForPag.Location = New System.Drawing.Point(8, 68)
        Me.cmbForPag.Name = "cmbForPag"
        Me.cmbForPag.Size = New System.Drawing.Size(387, 21)
        Me.cmbForPag.TabIndex = 138
        Me.ToolTip1.SetToolTip(Me.cmbForPag, "Forma de Pago")
        '
        'cmbMetPag
        '
        Me.cmbMetPag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetPag.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMetPag.FormattingEnabled = True
        Me.cmbMetPag.Location = New System.Drawing.Point(8, 108)
        Me.cmbMetPag.Name = "cmbMetPag"
        Me.cmbMetPag.Size = New System.Drawing.Size(387, 20)
        Me.cmbMetPag.TabIndex = 142
        Me.ToolTip1.SetToolTip(Me.cmbMetPag, "Método de Pago")
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Location = New System.Drawing.Point(9, 131)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(386, 16)
        Me.Label43.TabIndex = 145
        Me.Label43.Text = "Uso de CFDI"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label43, "Método de Pago")
        '
        'cmbUsoCfdi
        '
        Me.cmbUsoCfdi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUsoCfdi.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUsoCfdi.FormattingEnabled = True
        Me.cmbUsoCfdi.Location = New System.Drawing.Point(9, 147)
        Me.cmbUsoCfdi.Name = "cmbUsoCfdi"
        Me.cmbUsoCfdi.Size = New System.Drawing.Size(386, 20)
        Me.cmbUsoCfdi.TabIndex = 166
        Me.ToolTip1.SetToolTip(Me.cmbUsoCfdi, "Uso de CFDI")
        Me.cmbUsoCfdi.Visible = False
        '
        'cmbRegFis
        '
        Me.cmbRegFis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegFis.FormattingEnabled = True
        Me.cmbRegFis.Location = New System.Drawing.Point(8, 29)
        Me.cmbRegFis.Name = "cmbRegFis"
        Me.cmbRegFis.Size = New System.Drawing.Size(387, 21)
        Me.cmbRegFis.TabIndex = 167
        Me.ToolTip1.SetToolTip(Me.cmbRegFis, "Forma de Pago")
        '
        'cmsRegFis
        '
        Me.cmsRegFis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarRegimenFiscalToolStripMenuItem})
        Me.cmsRegFis.Name = "cmsRegFis"
        Me.cmsRegFis.Size = New System.Drawing.Size(203, 26)
        '
        'ConsultarRegimenFiscalToolStripMenuItem
        '
        Me.ConsultarRegimenFiscalToolStripMenuItem.Name = "ConsultarRegimenFiscalToolStripMenuItem"
        Me.ConsultarRegimenFiscalToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ConsultarRegimenFiscalToolStripMenuItem.Text = "&Consultar régimen fiscal"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PicCfd)
        Me.GroupBox2.Controls.Add(Me.lblCer)
        Me.GroupBox2.Controls.Add(Me.lblSel)
        Me.GroupBox2.Controls.Add(Me.lblCad)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.dtpFec)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtNumCer)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.btnCer)
        Me.GroupBox2.Controls.Add(Me.btnSel)
        Me.GroupBox2.Controls.Add(Me.txtPsw)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.txtSer)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 385)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(984, 216)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(1000, 28)
        Me.tbaPrincipal.TabIndex = 46
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.txtLugExp)
        Me.GroupBox3.Controls.Add(Me.btnMismos)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.lblPaiE)
        Me.GroupBox3.Controls.Add(Me.lblEdoE)
        Me.GroupBox3.Controls.Add(Me.txtCiuE)
        Me.GroupBox3.Controls.Add(Me.lblCiuE)
        Me.GroupBox3.Controls.Add(Me.txtNumE)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.txtMunE)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.txtCpE)
        Me.GroupBox3.Controls.Add(Me.txtColE)
        Me.GroupBox3.Controls.Add(Me.Label27)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.txtDomE)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(576, 144)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Expedido en"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbRegFis)
        Me.GroupBox4.Controls.Add(Me.cmbUsoCfdi)
        Me.GroupBox4.Controls.Add(Me.Label43)
        Me.GroupBox4.Controls.Add(Me.cmbMetPag)
        Me.GroupBox4.Controls.Add(Me.cmbForPag)
        Me.GroupBox4.Controls.Add(Me.cmbCondPago)
        Me.GroupBox4.Controls.Add(Me.Label41)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Location = New System.Drawing.Point(590, 169)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(402, 214)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.txtRfcRepLeg)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.cmbEntFed)
        Me.GroupBox5.Controls.Add(Me.txtNomRepLeg)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.txtRegInf)
        Me.GroupBox5.Controls.Add(Me.cmbZon)
        Me.GroupBox5.Controls.Add(Me.txtTel)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.txtRegImss)
        Me.GroupBox5.Controls.Add(Me.txtFax)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.txtEma)
        Me.GroupBox5.Location = New System.Drawing.Point(590, 34)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(402, 136)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 20)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Teléfono"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Location = New System.Drawing.Point(218, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 20)
        Me.Label31.TabIndex = 56
        Me.Label31.Text = "Fax"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(8, 28)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(64, 20)
        Me.Label32.TabIndex = 60
        Me.Label32.Text = "E-mail"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmNom_ManDatGrl2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 660)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ManDatGrl2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Datos Generales de la Empresa"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicCfd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsCiu2.ResumeLayout(False)
        Me.cmsRegFis.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
