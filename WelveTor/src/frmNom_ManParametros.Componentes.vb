Partial Public Class frmNom_ManParametros
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ManParametros))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.RegDll = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.AudSat = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkNomEmp = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.chkIntCnt = New System.Windows.Forms.CheckBox()
        Me.txtCntAgu = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.txtPri = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.txtTca = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.txtSalMin = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.txtSalMinDf = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpFecSalMin = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFacDiaMes = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.chkNoCla = New System.Windows.Forms.CheckBox()
        Me.chkNoDep = New System.Windows.Forms.CheckBox()
        Me.chkNoPue = New System.Windows.Forms.CheckBox()
        Me.txtBan = New System.Windows.Forms.TextBox()
        Me.cmnBan = New System.Windows.Forms.ContextMenu()
        Me.cmnuConCatCen = New System.Windows.Forms.MenuItem()
        Me.lblBan = New System.Windows.Forms.Label()
        Me.PicLogoBanco = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtTp = New System.Windows.Forms.TextBox()
        Me.cmnTipPol = New System.Windows.Forms.ContextMenu()
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem()
        Me.lblTipPol = New System.Windows.Forms.Label()
        Me.chkSubEmp = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRecNom = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtForEti = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPtuImp = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblPtuTop = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDiaPtu = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDiaCom = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtPtuPorcDias = New System.Windows.Forms.TextBox()
        Me.txtPtuPorcImp = New System.Windows.Forms.TextBox()
        Me.txtPtuTop = New System.Windows.Forms.TextBox()
        Me.txtPtuPor = New System.Windows.Forms.TextBox()
        Me.chkSumComp = New System.Windows.Forms.CheckBox()
        Me.txtPathWord = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbRtf = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkDiaBas = New System.Windows.Forms.CheckBox()
        Me.chkValDia = New System.Windows.Forms.CheckBox()
        Me.txtDiaBasAgu = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNomCont = New ControlTextBoxString.clase_TextBoxString()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtNomTest = New ControlTextBoxString.clase_TextBoxString()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtForLiq = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtForCred = New System.Windows.Forms.TextBox()
        Me.txtForTti = New System.Windows.Forms.TextBox()
        Me.txtForEtTt = New System.Windows.Forms.TextBox()
        Me.txtForTarj = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtDiasMaxIncap = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtSueInc = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.txtSueIni = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtSueFac = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.chkBorNom = New System.Windows.Forms.CheckBox()
        Me.chkTef = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.chkUniCon = New System.Windows.Forms.CheckBox()
        Me.chkHabAbm = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtModSal = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.chkI26 = New System.Windows.Forms.CheckBox()
        Me.chkI27 = New System.Windows.Forms.CheckBox()
        Me.chkI28 = New System.Windows.Forms.CheckBox()
        Me.chkI29 = New System.Windows.Forms.CheckBox()
        Me.chkD16 = New System.Windows.Forms.CheckBox()
        Me.chkI25 = New System.Windows.Forms.CheckBox()
        Me.cmbMetCal = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtLimFonAho = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chkD13 = New System.Windows.Forms.CheckBox()
        Me.chkImss = New System.Windows.Forms.CheckBox()
        Me.txtMaxHrsTrab = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.chkNoGraCtaBan = New System.Windows.Forms.CheckBox()
        Me.cmbTipNom = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.chkModNom = New System.Windows.Forms.CheckBox()
        Me.chkNoIngAnt = New System.Windows.Forms.CheckBox()
        Me.chkTimbrar = New System.Windows.Forms.CheckBox()
        Me.btnDemo = New System.Windows.Forms.Button()
        Me.chkDemo = New System.Windows.Forms.CheckBox()
        Me.txtPswPac = New ControlTextBoxStringNup.clase_TextBoxStringNup()
        Me.lblUsu = New System.Windows.Forms.Label()
        Me.btnPath = New System.Windows.Forms.Button()
        Me.lblPsw = New System.Windows.Forms.Label()
        Me.txtUsuPac = New ControlTextBoxStringNup.clase_TextBoxStringNup()
        Me.lblPac = New System.Windows.Forms.Label()
        Me.cmbPac = New System.Windows.Forms.ComboBox()
        Me.chkRecCfdi = New System.Windows.Forms.CheckBox()
        Me.txtPunt = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtDesp1 = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtDesp2 = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtPorcDesp2 = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtPorcFondAho = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtFondAho = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.chkI08 = New System.Windows.Forms.CheckBox()
        Me.fraParEsp = New System.Windows.Forms.GroupBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtPorPunt = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtPorAsist = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.chkRecCfdiEsp = New System.Windows.Forms.CheckBox()
        Me.ChkRedond = New System.Windows.Forms.CheckBox()
        Me.chkNoCalc = New System.Windows.Forms.CheckBox()
        Me.chkI35 = New System.Windows.Forms.CheckBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtValeDesp = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.chkModEmpBaj = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.txtPorDespImss = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtPorPuntImss = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.chkComp = New System.Windows.Forms.CheckBox()
        Me.chkNoValCert = New System.Windows.Forms.CheckBox()
        Me.chkGraDedImpExe = New System.Windows.Forms.CheckBox()
        Me.chkPerZro = New System.Windows.Forms.CheckBox()
        Me.txtImpEdo = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtImpEdu = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtUmi = New ControlTextBoxDecimal.clase_TextBoxDecimal()
        Me.cmbTabla = New System.Windows.Forms.ComboBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.btnCrearTabla = New System.Windows.Forms.Button()
        Me.chkExe = New System.Windows.Forms.CheckBox()
        Me.cmbUniBas = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.chkAgrIndAnt = New System.Windows.Forms.CheckBox()
        Me.chkNoFon = New System.Windows.Forms.CheckBox()
        Me.chkNoInf = New System.Windows.Forms.CheckBox()
        Me.chkNoIspt = New System.Windows.Forms.CheckBox()
        Me.chkAplSalIsptFav = New System.Windows.Forms.CheckBox()
        Me.chkSubSoloMes = New System.Windows.Forms.CheckBox()
        Me.chkSub2020 = New System.Windows.Forms.CheckBox()
        Me.chkSubIngTot = New System.Windows.Forms.CheckBox()
        Me.ChkNoImss = New System.Windows.Forms.CheckBox()
        Me.chkFacInt = New System.Windows.Forms.CheckBox()
        Me.txtDiaGra = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.chkHabAgu = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoBanco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.fraParEsp.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar, Me.ToolBarButton3, Me.ToolBarButton5, Me.ToolBarButton4, Me.RegDll, Me.ToolBarButton6, Me.AudSat, Me.ToolBarButton7, Me.ToolBarButton8, Me.ToolBarButton9, Me.ToolBarButton10})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(946, 28)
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
        Me.Grabar.ImageIndex = 2
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 11
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.ToolTipText = "Conceptos especiales.  Sólo para método 1 VAN"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'RegDll
        '
        Me.RegDll.ImageIndex = 12
        Me.RegDll.Name = "RegDll"
        Me.RegDll.ToolTipText = "Registrar Dll para CFDI"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'AudSat
        '
        Me.AudSat.ImageIndex = 13
        Me.AudSat.Name = "AudSat"
        Me.AudSat.ToolTipText = "Auditoria de nóminas timbradas SAT"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 14
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.ToolTipText = "Modificar saldo de Ispt a favor"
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
        Me.imlToolBar.Images.SetKeyName(11, "ATLDLG.ico")
        Me.imlToolBar.Images.SetKeyName(12, "JSsetup.ico")
        Me.imlToolBar.Images.SetKeyName(13, "Sat2.jpg")
        Me.imlToolBar.Images.SetKeyName(14, "UPDATE.ICO")
        Me.imlToolBar.Images.SetKeyName(15, "application2.gif")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 630)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 32
        Me.PicLogo.TabStop = False
        '
        'chkNomEmp
        '
        Me.chkNomEmp.Location = New System.Drawing.Point(8, 9)
        Me.chkNomEmp.Name = "chkNomEmp"
        Me.chkNomEmp.Size = New System.Drawing.Size(304, 16)
        Me.chkNomEmp.TabIndex = 0
        Me.chkNomEmp.Text = "Exhibe empleado: Apellido Paterno, Materno, Nombre."
        Me.ToolTip1.SetToolTip(Me.chkNomEmp, "Exhibe empleado: Apellido Paterno, Materno, Nombre.")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(131, 643)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 120
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Interfase con Base de Datos de Contabilidad")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(153, 635)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(175, 27)
        Me.lblMsgBD.TabIndex = 119
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'chkIntCnt
        '
        Me.chkIntCnt.ForeColor = System.Drawing.Color.Red
        Me.chkIntCnt.Location = New System.Drawing.Point(8, 461)
        Me.chkIntCnt.Name = "chkIntCnt"
        Me.chkIntCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIntCnt.Size = New System.Drawing.Size(304, 16)
        Me.chkIntCnt.TabIndex = 14
        Me.chkIntCnt.Text = "Activar interfase a Contabilidad."
        Me.ToolTip1.SetToolTip(Me.chkIntCnt, "Activar interfase a Contabilidad")
        '
        'txtCntAgu
        '
        Me.txtCntAgu.Location = New System.Drawing.Point(8, 32)
        Me.txtCntAgu.MaxLength = 12
        Me.txtCntAgu.Name = "txtCntAgu"
        Me.txtCntAgu.Size = New System.Drawing.Size(64, 20)
        Me.txtCntAgu.TabIndex = 0
        Me.txtCntAgu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCntAgu, "Constante: Dias de Aguinaldo")
        '
        'txtPri
        '
        Me.txtPri.Location = New System.Drawing.Point(72, 32)
        Me.txtPri.MaxLength = 12
        Me.txtPri.Name = "txtPri"
        Me.txtPri.Size = New System.Drawing.Size(64, 20)
        Me.txtPri.TabIndex = 1
        Me.txtPri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPri, "Constante: Prima Vacacional")
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(224, 32)
        Me.txtTca.MaxLength = 12
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(88, 20)
        Me.txtTca.TabIndex = 3
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de Cambio")
        '
        'txtSalMin
        '
        Me.txtSalMin.Location = New System.Drawing.Point(8, 32)
        Me.txtSalMin.MaxLength = 12
        Me.txtSalMin.Name = "txtSalMin"
        Me.txtSalMin.Size = New System.Drawing.Size(55, 20)
        Me.txtSalMin.TabIndex = 0
        Me.txtSalMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSalMin, "UMA:  Unidad de medida de actualización")
        '
        'txtSalMinDf
        '
        Me.txtSalMinDf.Location = New System.Drawing.Point(119, 32)
        Me.txtSalMinDf.MaxLength = 12
        Me.txtSalMinDf.Name = "txtSalMinDf"
        Me.txtSalMinDf.Size = New System.Drawing.Size(66, 20)
        Me.txtSalMinDf.TabIndex = 1
        Me.txtSalMinDf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtSalMinDf, "Salario Minimo Diario")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "U.M.A."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "UMA:  Unidad de medida de actualización")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(118, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Salario Min"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Salario Minimo Diario")
        '
        'dtpFecSalMin
        '
        Me.dtpFecSalMin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecSalMin.Location = New System.Drawing.Point(184, 32)
        Me.dtpFecSalMin.Name = "dtpFecSalMin"
        Me.dtpFecSalMin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecSalMin.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFecSalMin, "Fecha de Vigencia de Salario Minimo")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(184, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Vigencia"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Fecha de Vigencia de Salario Minimo")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(136, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Factor Dias/Mes"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Factor Dias por Mes")
        '
        'txtFacDiaMes
        '
        Me.txtFacDiaMes.Location = New System.Drawing.Point(136, 32)
        Me.txtFacDiaMes.MaxLength = 12
        Me.txtFacDiaMes.Name = "txtFacDiaMes"
        Me.txtFacDiaMes.Size = New System.Drawing.Size(88, 20)
        Me.txtFacDiaMes.TabIndex = 2
        Me.txtFacDiaMes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFacDiaMes, "Factor Dias por Mes")
        '
        'chkNoCla
        '
        Me.chkNoCla.Location = New System.Drawing.Point(8, 23)
        Me.chkNoCla.Name = "chkNoCla"
        Me.chkNoCla.Size = New System.Drawing.Size(304, 16)
        Me.chkNoCla.TabIndex = 28
        Me.chkNoCla.Text = "No permitir modificar Clasificación, al calcular nomina."
        Me.ToolTip1.SetToolTip(Me.chkNoCla, "No permitir modificar Clasificación, al calcular nomina.")
        '
        'chkNoDep
        '
        Me.chkNoDep.Location = New System.Drawing.Point(8, 37)
        Me.chkNoDep.Name = "chkNoDep"
        Me.chkNoDep.Size = New System.Drawing.Size(304, 16)
        Me.chkNoDep.TabIndex = 29
        Me.chkNoDep.Text = "No permitir modificar Departamento, al calcular nomina."
        Me.ToolTip1.SetToolTip(Me.chkNoDep, "No permitir modificar Departamento, al calcular nomina.")
        '
        'chkNoPue
        '
        Me.chkNoPue.Location = New System.Drawing.Point(8, 51)
        Me.chkNoPue.Name = "chkNoPue"
        Me.chkNoPue.Size = New System.Drawing.Size(304, 16)
        Me.chkNoPue.TabIndex = 30
        Me.chkNoPue.Text = "No permitir modificar Puesto, al calcular nomina."
        Me.ToolTip1.SetToolTip(Me.chkNoPue, "No permitir modificar Puesto, al calcular nomina.")
        '
        'txtBan
        '
        Me.txtBan.ContextMenu = Me.cmnBan
        Me.txtBan.Location = New System.Drawing.Point(96, 16)
        Me.txtBan.MaxLength = 2
        Me.txtBan.Name = "txtBan"
        Me.txtBan.Size = New System.Drawing.Size(24, 20)
        Me.txtBan.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtBan, "Clic derecho para consultar bancos")
        '
        'cmnBan
        '
        Me.cmnBan.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConCatCen})
        '
        'cmnuConCatCen
        '
        Me.cmnuConCatCen.Index = 0
        Me.cmnuConCatCen.Text = "&Consultar bancos"
        '
        'lblBan
        '
        Me.lblBan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBan.Location = New System.Drawing.Point(120, 16)
        Me.lblBan.Name = "lblBan"
        Me.lblBan.Size = New System.Drawing.Size(192, 20)
        Me.lblBan.TabIndex = 9
        Me.lblBan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblBan, "Descripción de cuenta bancaria")
        '
        'PicLogoBanco
        '
        Me.PicLogoBanco.Location = New System.Drawing.Point(144, 39)
        Me.PicLogoBanco.Name = "PicLogoBanco"
        Me.PicLogoBanco.Size = New System.Drawing.Size(144, 32)
        Me.PicLogoBanco.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoBanco.TabIndex = 70
        Me.PicLogoBanco.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicLogoBanco, "Logo del banco")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(8, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 20)
        Me.Label15.TabIndex = 106
        Me.Label15.Text = "Tipo de póliza"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label15, "Tipo de póliza.  PN = poliza de nomina")
        '
        'txtTp
        '
        Me.txtTp.ContextMenu = Me.cmnTipPol
        Me.txtTp.Location = New System.Drawing.Point(96, 16)
        Me.txtTp.MaxLength = 2
        Me.txtTp.Name = "txtTp"
        Me.txtTp.Size = New System.Drawing.Size(24, 20)
        Me.txtTp.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTp, "Clic derecho para consultar tipos de póliza")
        '
        'cmnTipPol
        '
        Me.cmnTipPol.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar tipos de póliza"
        '
        'lblTipPol
        '
        Me.lblTipPol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTipPol.Location = New System.Drawing.Point(120, 16)
        Me.lblTipPol.Name = "lblTipPol"
        Me.lblTipPol.Size = New System.Drawing.Size(192, 20)
        Me.lblTipPol.TabIndex = 107
        Me.lblTipPol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTipPol, "Descripción del tipo de póliza")
        '
        'chkSubEmp
        '
        Me.chkSubEmp.Location = New System.Drawing.Point(8, 65)
        Me.chkSubEmp.Name = "chkSubEmp"
        Me.chkSubEmp.Size = New System.Drawing.Size(304, 16)
        Me.chkSubEmp.TabIndex = 31
        Me.chkSubEmp.Text = "Permitir modificar subsidio para el empleo."
        Me.ToolTip1.SetToolTip(Me.chkSubEmp, "Permitir modificar subsidio para el empleo")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 20)
        Me.Label8.TabIndex = 106
        Me.Label8.Text = "Recibo nómina"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Formato de Recibo de nómina")
        '
        'txtRecNom
        '
        Me.txtRecNom.ContextMenu = Me.cmnTipPol
        Me.txtRecNom.Location = New System.Drawing.Point(96, 12)
        Me.txtRecNom.MaxLength = 3
        Me.txtRecNom.Name = "txtRecNom"
        Me.txtRecNom.Size = New System.Drawing.Size(24, 20)
        Me.txtRecNom.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtRecNom, "Formato de Recibo de nómina")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(8, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 20)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "Etiquetas"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Formato de Etiquetas")
        '
        'txtForEti
        '
        Me.txtForEti.ContextMenu = Me.cmnTipPol
        Me.txtForEti.Location = New System.Drawing.Point(96, 32)
        Me.txtForEti.MaxLength = 3
        Me.txtForEti.Name = "txtForEti"
        Me.txtForEti.Size = New System.Drawing.Size(24, 20)
        Me.txtForEti.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtForEti, "Formato de Etiquetas")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 74
        Me.Label12.Text = "Importe"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Importe a repartir de Ptu")
        '
        'txtPtuImp
        '
        Me.txtPtuImp.Location = New System.Drawing.Point(8, 26)
        Me.txtPtuImp.MaxLength = 12
        Me.txtPtuImp.Name = "txtPtuImp"
        Me.txtPtuImp.Size = New System.Drawing.Size(88, 20)
        Me.txtPtuImp.TabIndex = 0
        Me.txtPtuImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPtuImp, "Importe a repartir de Ptu")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 76
        Me.Label14.Text = "Tope"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Tope máximo")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(96, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "Porc%"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Porcentaje adicional al tope")
        '
        'lblPtuTop
        '
        Me.lblPtuTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPtuTop.Location = New System.Drawing.Point(136, 66)
        Me.lblPtuTop.Name = "lblPtuTop"
        Me.lblPtuTop.Size = New System.Drawing.Size(88, 20)
        Me.lblPtuTop.TabIndex = 79
        Me.lblPtuTop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPtuTop, "Tope máximo incluyendo porcentaje adicional")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(136, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 16)
        Me.Label18.TabIndex = 80
        Me.Label18.Text = "Tope máximo"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "Tope máximo")
        '
        'txtDiaPtu
        '
        Me.txtDiaPtu.Location = New System.Drawing.Point(224, 66)
        Me.txtDiaPtu.MaxLength = 2
        Me.txtDiaPtu.Name = "txtDiaPtu"
        Me.txtDiaPtu.Size = New System.Drawing.Size(24, 20)
        Me.txtDiaPtu.TabIndex = 5
        Me.txtDiaPtu.Text = "99"
        Me.txtDiaPtu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDiaPtu, "Dias mínimo para Ptu.  0=todos.")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(224, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 16)
        Me.Label19.TabIndex = 82
        Me.Label19.Text = "Dias"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Dias mínimo para Ptu.  0=todos.")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(248, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 16)
        Me.Label20.TabIndex = 84
        Me.Label20.Text = "Dias"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Dias mínimo de compensación para Ptu.  0=No compensación.")
        '
        'txtDiaCom
        '
        Me.txtDiaCom.Location = New System.Drawing.Point(248, 66)
        Me.txtDiaCom.MaxLength = 2
        Me.txtDiaCom.Name = "txtDiaCom"
        Me.txtDiaCom.Size = New System.Drawing.Size(24, 20)
        Me.txtDiaCom.TabIndex = 6
        Me.txtDiaCom.Text = "99"
        Me.txtDiaCom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDiaCom, "Dias mínimo de compensación para Ptu.  0=No compensación.")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(136, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(40, 16)
        Me.Label21.TabIndex = 88
        Me.Label21.Text = "%Ing"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label21, "Porcentaje aplicable a ingresos")
        '
        'txtPtuPorcDias
        '
        Me.txtPtuPorcDias.Location = New System.Drawing.Point(96, 26)
        Me.txtPtuPorcDias.MaxLength = 5
        Me.txtPtuPorcDias.Name = "txtPtuPorcDias"
        Me.txtPtuPorcDias.Size = New System.Drawing.Size(40, 20)
        Me.txtPtuPorcDias.TabIndex = 1
        Me.txtPtuPorcDias.Text = "999.9"
        Me.txtPtuPorcDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPtuPorcDias, "Porcentaje aplicable a dias trabajados")
        '
        'txtPtuPorcImp
        '
        Me.txtPtuPorcImp.Location = New System.Drawing.Point(136, 26)
        Me.txtPtuPorcImp.MaxLength = 5
        Me.txtPtuPorcImp.Name = "txtPtuPorcImp"
        Me.txtPtuPorcImp.Size = New System.Drawing.Size(40, 20)
        Me.txtPtuPorcImp.TabIndex = 2
        Me.txtPtuPorcImp.Text = "999.9"
        Me.txtPtuPorcImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPtuPorcImp, "Porcentaje aplicable a ingresos")
        '
        'txtPtuTop
        '
        Me.txtPtuTop.Location = New System.Drawing.Point(8, 66)
        Me.txtPtuTop.MaxLength = 12
        Me.txtPtuTop.Name = "txtPtuTop"
        Me.txtPtuTop.Size = New System.Drawing.Size(88, 20)
        Me.txtPtuTop.TabIndex = 3
        Me.txtPtuTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPtuTop, "Tope máximo")
        '
        'txtPtuPor
        '
        Me.txtPtuPor.Location = New System.Drawing.Point(96, 66)
        Me.txtPtuPor.MaxLength = 5
        Me.txtPtuPor.Name = "txtPtuPor"
        Me.txtPtuPor.Size = New System.Drawing.Size(40, 20)
        Me.txtPtuPor.TabIndex = 4
        Me.txtPtuPor.Text = "999.9"
        Me.txtPtuPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPtuPor, "Porcentaje adicional al tope")
        '
        'chkSumComp
        '
        Me.chkSumComp.Location = New System.Drawing.Point(8, 79)
        Me.chkSumComp.Name = "chkSumComp"
        Me.chkSumComp.Size = New System.Drawing.Size(304, 16)
        Me.chkSumComp.TabIndex = 32
        Me.chkSumComp.Text = "Sumar compensacion al PTU, para calcular ISPT."
        Me.ToolTip1.SetToolTip(Me.chkSumComp, "Sumar compensacion al PTU, para calcular ISPT")
        '
        'txtPathWord
        '
        Me.txtPathWord.Location = New System.Drawing.Point(128, 32)
        Me.txtPathWord.MaxLength = 80
        Me.txtPathWord.Name = "txtPathWord"
        Me.txtPathWord.Size = New System.Drawing.Size(184, 20)
        Me.txtPathWord.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPathWord, "Path para Word al utilizar Cartas.  Dejar en blanco para utilizar WordPad.")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(128, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(184, 16)
        Me.Label22.TabIndex = 110
        Me.Label22.Text = "Path para Word"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Path para Word al utilizar Cartas.")
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(128, 56)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(144, 16)
        Me.Label23.TabIndex = 111
        Me.Label23.Text = "\Microsoft Office\OFFICE15\"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Ejemplo")
        '
        'cmbRtf
        '
        Me.cmbRtf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRtf.Enabled = False
        Me.cmbRtf.Items.AddRange(New Object() {"rtf", "doc"})
        Me.cmbRtf.Location = New System.Drawing.Point(72, 32)
        Me.cmbRtf.Name = "cmbRtf"
        Me.cmbRtf.Size = New System.Drawing.Size(48, 21)
        Me.cmbRtf.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbRtf, "Tipo de documento: Rtf o Doc")
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(8, 32)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 20)
        Me.Label24.TabIndex = 113
        Me.Label24.Text = "Documento"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label24, "Formato de Etiquetas")
        '
        'chkDiaBas
        '
        Me.chkDiaBas.Location = New System.Drawing.Point(8, 93)
        Me.chkDiaBas.Name = "chkDiaBas"
        Me.chkDiaBas.Size = New System.Drawing.Size(304, 16)
        Me.chkDiaBas.TabIndex = 33
        Me.chkDiaBas.Text = "Utilizar dias base del puesto, al calcular nómina."
        Me.ToolTip1.SetToolTip(Me.chkDiaBas, "Utilizar dias base del puesto, al calcular nómina")
        '
        'chkValDia
        '
        Me.chkValDia.Location = New System.Drawing.Point(8, 107)
        Me.chkValDia.Name = "chkValDia"
        Me.chkValDia.Size = New System.Drawing.Size(304, 16)
        Me.chkValDia.TabIndex = 34
        Me.chkValDia.Text = "Validar dias ordinario, de acuerdo a tabla de Ispt."
        Me.ToolTip1.SetToolTip(Me.chkValDia, "Validar dias ordinario, de acuerdo a tabla de Ispt.")
        '
        'txtDiaBasAgu
        '
        Me.txtDiaBasAgu.Location = New System.Drawing.Point(112, 56)
        Me.txtDiaBasAgu.MaxLength = 3
        Me.txtDiaBasAgu.Name = "txtDiaBasAgu"
        Me.txtDiaBasAgu.Size = New System.Drawing.Size(24, 20)
        Me.txtDiaBasAgu.TabIndex = 4
        Me.txtDiaBasAgu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDiaBasAgu, "Dias Base para pago proporcional de aguinaldos")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(8, 56)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(104, 20)
        Me.Label25.TabIndex = 114
        Me.Label25.Text = "Dias Base Aguinaldo"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label25, "Dias Base para pago proporcional de aguinaldos")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 20)
        Me.Label11.TabIndex = 71
        Me.Label11.Text = "Banco"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Banco")
        '
        'txtNomCont
        '
        Me.txtNomCont.Location = New System.Drawing.Point(8, 32)
        Me.txtNomCont.MaxLength = 80
        Me.txtNomCont.Name = "txtNomCont"
        Me.txtNomCont.Size = New System.Drawing.Size(304, 20)
        Me.txtNomCont.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNomCont, "Nombre del Contador")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(304, 16)
        Me.Label26.TabIndex = 72
        Me.Label26.Text = "Nombre del Contador"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Nombre del Contador")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(8, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(304, 16)
        Me.Label27.TabIndex = 73
        Me.Label27.Text = "Nombre del Testigo"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Nombre del Testigo")
        '
        'txtNomTest
        '
        Me.txtNomTest.Location = New System.Drawing.Point(8, 72)
        Me.txtNomTest.MaxLength = 80
        Me.txtNomTest.Name = "txtNomTest"
        Me.txtNomTest.Size = New System.Drawing.Size(304, 20)
        Me.txtNomTest.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNomTest, "Nombre del Contador")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(151, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 20)
        Me.Label13.TabIndex = 114
        Me.Label13.Text = " Liquidación"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Formato Recibo de Liquidación")
        '
        'txtForLiq
        '
        Me.txtForLiq.ContextMenu = Me.cmnTipPol
        Me.txtForLiq.Location = New System.Drawing.Point(239, 12)
        Me.txtForLiq.MaxLength = 3
        Me.txtForLiq.Name = "txtForLiq"
        Me.txtForLiq.Size = New System.Drawing.Size(24, 20)
        Me.txtForLiq.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtForLiq, "Formato Recibo de Liquidación")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(151, 32)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(88, 20)
        Me.Label28.TabIndex = 115
        Me.Label28.Text = "Credencial/Vac"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label28, "Formato para credenciales y vacaciones")
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label29.Location = New System.Drawing.Point(8, 52)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(88, 20)
        Me.Label29.TabIndex = 116
        Me.Label29.Text = "Tarjetón"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label29, "Formato para Tarjetón")
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(151, 52)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(88, 20)
        Me.Label30.TabIndex = 117
        Me.Label30.Text = "Tarjeta tiempo"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label30, "Formato para tarjeta de tiempo")
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Location = New System.Drawing.Point(151, 72)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(88, 20)
        Me.Label31.TabIndex = 118
        Me.Label31.Text = "Etiquetas p/Tc"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label31, "Formato de Etiquetas para tarjeta de tiempo")
        '
        'txtForCred
        '
        Me.txtForCred.ContextMenu = Me.cmnTipPol
        Me.txtForCred.Location = New System.Drawing.Point(239, 32)
        Me.txtForCred.MaxLength = 3
        Me.txtForCred.Name = "txtForCred"
        Me.txtForCred.Size = New System.Drawing.Size(24, 20)
        Me.txtForCred.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtForCred, "Formato para credenciales")
        '
        'txtForTti
        '
        Me.txtForTti.ContextMenu = Me.cmnTipPol
        Me.txtForTti.Location = New System.Drawing.Point(239, 52)
        Me.txtForTti.MaxLength = 3
        Me.txtForTti.Name = "txtForTti"
        Me.txtForTti.Size = New System.Drawing.Size(24, 20)
        Me.txtForTti.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtForTti, "Formato para tarjeta de tiempo")
        '
        'txtForEtTt
        '
        Me.txtForEtTt.ContextMenu = Me.cmnTipPol
        Me.txtForEtTt.Location = New System.Drawing.Point(239, 72)
        Me.txtForEtTt.MaxLength = 3
        Me.txtForEtTt.Name = "txtForEtTt"
        Me.txtForEtTt.Size = New System.Drawing.Size(24, 20)
        Me.txtForEtTt.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtForEtTt, "Formato de Etiquetas para tarjeta de tiempo")
        '
        'txtForTarj
        '
        Me.txtForTarj.ContextMenu = Me.cmnTipPol
        Me.txtForTarj.Location = New System.Drawing.Point(96, 52)
        Me.txtForTarj.MaxLength = 3
        Me.txtForTarj.Name = "txtForTarj"
        Me.txtForTarj.Size = New System.Drawing.Size(24, 20)
        Me.txtForTarj.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtForTarj, "Formato para Tarjetón")
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(192, 56)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(96, 20)
        Me.Label32.TabIndex = 115
        Me.Label32.Text = "Dias de Incapacidad"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label32, "Dias Máximo de Incapacidad")
        '
        'txtDiasMaxIncap
        '
        Me.txtDiasMaxIncap.Location = New System.Drawing.Point(288, 56)
        Me.txtDiasMaxIncap.MaxLength = 3
        Me.txtDiasMaxIncap.Name = "txtDiasMaxIncap"
        Me.txtDiasMaxIncap.Size = New System.Drawing.Size(24, 20)
        Me.txtDiasMaxIncap.TabIndex = 5
        Me.txtDiasMaxIncap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDiasMaxIncap, "Dias Máximo de Incapacidad")
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(8, 26)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(88, 16)
        Me.Label35.TabIndex = 7
        Me.Label35.Text = "Sueldo Inicial"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label35, "Sueldo Inicial para Reporte de Sueldos Netos")
        '
        'txtSueInc
        '
        Me.txtSueInc.Location = New System.Drawing.Point(96, 42)
        Me.txtSueInc.MaxLength = 12
        Me.txtSueInc.Name = "txtSueInc"
        Me.txtSueInc.Size = New System.Drawing.Size(88, 20)
        Me.txtSueInc.TabIndex = 1
        Me.txtSueInc.Text = "1,000.00"
        Me.txtSueInc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSueInc, "Incremento para Reporte de Sueldos Netos")
        '
        'txtSueIni
        '
        Me.txtSueIni.Location = New System.Drawing.Point(8, 42)
        Me.txtSueIni.MaxLength = 12
        Me.txtSueIni.Name = "txtSueIni"
        Me.txtSueIni.Size = New System.Drawing.Size(88, 20)
        Me.txtSueIni.TabIndex = 0
        Me.txtSueIni.Text = "5,000.00"
        Me.txtSueIni.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSueIni, "Sueldo Inicial para Reporte de Sueldos Netos")
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 10)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(264, 16)
        Me.Label33.TabIndex = 111
        Me.Label33.Text = "Reporte de Sueldos Netos"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label33, "Reporte de Sueldos Netos: Se localiza al crear prenómina")
        '
        'txtSueFac
        '
        Me.txtSueFac.Location = New System.Drawing.Point(184, 42)
        Me.txtSueFac.MaxLength = 12
        Me.txtSueFac.Name = "txtSueFac"
        Me.txtSueFac.Size = New System.Drawing.Size(88, 20)
        Me.txtSueFac.TabIndex = 2
        Me.txtSueFac.Text = "1.0452"
        Me.txtSueFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSueFac, "Factor para Salario Integrado")
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(184, 26)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(88, 16)
        Me.Label36.TabIndex = 113
        Me.Label36.Text = "Factor Sal Int"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label36, "Factor para Salario Integrado")
        '
        'chkBorNom
        '
        Me.chkBorNom.Location = New System.Drawing.Point(8, 121)
        Me.chkBorNom.Name = "chkBorNom"
        Me.chkBorNom.Size = New System.Drawing.Size(304, 16)
        Me.chkBorNom.TabIndex = 35
        Me.chkBorNom.Text = "Permitir borrar nóminas generadas no timbradas"
        Me.ToolTip1.SetToolTip(Me.chkBorNom, "Permitir borrar nóminas generadas no timbradas")
        '
        'chkTef
        '
        Me.chkTef.Location = New System.Drawing.Point(8, 135)
        Me.chkTef.Name = "chkTef"
        Me.chkTef.Size = New System.Drawing.Size(304, 16)
        Me.chkTef.TabIndex = 36
        Me.chkTef.Text = "No validar cuenta bancaria de empleados p/TEF"
        Me.ToolTip1.SetToolTip(Me.chkTef, "No validar cuenta bancaria de empleados para archivo TEF")
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label38)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Controls.Add(Me.txtSueFac)
        Me.GroupBox9.Controls.Add(Me.Label33)
        Me.GroupBox9.Controls.Add(Me.Label35)
        Me.GroupBox9.Controls.Add(Me.txtSueInc)
        Me.GroupBox9.Controls.Add(Me.txtSueIni)
        Me.GroupBox9.Location = New System.Drawing.Point(333, 247)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(280, 67)
        Me.GroupBox9.TabIndex = 10
        Me.GroupBox9.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox9, "Este reporte se localiza al crear prenómina")
        '
        'Label38
        '
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(96, 26)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(88, 16)
        Me.Label38.TabIndex = 114
        Me.Label38.Text = "Incremento"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label38, "Incremento para Reporte de Sueldos Netos")
        '
        'chkUniCon
        '
        Me.chkUniCon.Location = New System.Drawing.Point(8, 164)
        Me.chkUniCon.Name = "chkUniCon"
        Me.chkUniCon.Size = New System.Drawing.Size(304, 16)
        Me.chkUniCon.TabIndex = 37
        Me.chkUniCon.Text = "Utilizar unidad de concepto, al calcular nómina"
        Me.ToolTip1.SetToolTip(Me.chkUniCon, "Utilizar unidad de concepto, al calcular nómina, en lugar deunidad base.")
        '
        'chkHabAbm
        '
        Me.chkHabAbm.Location = New System.Drawing.Point(8, 178)
        Me.chkHabAbm.Name = "chkHabAbm"
        Me.chkHabAbm.Size = New System.Drawing.Size(304, 16)
        Me.chkHabAbm.TabIndex = 38
        Me.chkHabAbm.Text = "Habilitar borrar registros de modificación de salarios"
        Me.ToolTip1.SetToolTip(Me.chkHabAbm, "Habilitar borrar registros de modificación de salarios integrados en alta de empleados")
        '
        'Label37
        '
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(6, 9)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(63, 16)
        Me.Label37.TabIndex = 107
        Me.Label37.Text = "Mod salarios"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label37, "Diferencia máxima para registrar modificación de salario integrado")
        '
        'txtModSal
        '
        Me.txtModSal.Location = New System.Drawing.Point(6, 25)
        Me.txtModSal.MaxLength = 12
        Me.txtModSal.Name = "txtModSal"
        Me.txtModSal.Size = New System.Drawing.Size(63, 20)
        Me.txtModSal.TabIndex = 0
        Me.txtModSal.Text = "0.00"
        Me.txtModSal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtModSal, "Diferencia máxima para registrar modificación de salario integrado")
        '
        'chkI26
        '
        Me.chkI26.Location = New System.Drawing.Point(10, 62)
        Me.chkI26.Name = "chkI26"
        Me.chkI26.Size = New System.Drawing.Size(157, 16)
        Me.chkI26.TabIndex = 1
        Me.chkI26.Text = "26  Premio por asistencia"
        Me.ToolTip1.SetToolTip(Me.chkI26, "Calcular automáticamente al registrar deducciones")
        '
        'chkI27
        '
        Me.chkI27.Location = New System.Drawing.Point(10, 76)
        Me.chkI27.Name = "chkI27"
        Me.chkI27.Size = New System.Drawing.Size(157, 16)
        Me.chkI27.TabIndex = 2
        Me.chkI27.Text = "27  Premio por puntualidad"
        Me.ToolTip1.SetToolTip(Me.chkI27, "Calcular automáticamente al registrar deducciones")
        '
        'chkI28
        '
        Me.chkI28.Location = New System.Drawing.Point(10, 90)
        Me.chkI28.Name = "chkI28"
        Me.chkI28.Size = New System.Drawing.Size(157, 16)
        Me.chkI28.TabIndex = 3
        Me.chkI28.Text = "28  Despensa"
        Me.ToolTip1.SetToolTip(Me.chkI28, "Calcular automáticamente al registrar deducciones")
        '
        'chkI29
        '
        Me.chkI29.Location = New System.Drawing.Point(10, 104)
        Me.chkI29.Name = "chkI29"
        Me.chkI29.Size = New System.Drawing.Size(157, 16)
        Me.chkI29.TabIndex = 4
        Me.chkI29.Text = "29  Ayuda para alimentos"
        Me.ToolTip1.SetToolTip(Me.chkI29, "Calcular automáticamente al registrar deducciones")
        '
        'chkD16
        '
        Me.chkD16.Location = New System.Drawing.Point(175, 75)
        Me.chkD16.Name = "chkD16"
        Me.chkD16.Size = New System.Drawing.Size(138, 16)
        Me.chkD16.TabIndex = 6
        Me.chkD16.Text = "16  Alimentos"
        Me.ToolTip1.SetToolTip(Me.chkD16, "Calcular automáticamente al registrar deducciones")
        '
        'chkI25
        '
        Me.chkI25.Location = New System.Drawing.Point(10, 47)
        Me.chkI25.Name = "chkI25"
        Me.chkI25.Size = New System.Drawing.Size(157, 16)
        Me.chkI25.TabIndex = 7
        Me.chkI25.Text = "25  Premio extra"
        Me.ToolTip1.SetToolTip(Me.chkI25, "Calcular automáticamente al registrar deducciones")
        '
        'cmbMetCal
        '
        Me.cmbMetCal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMetCal.FormattingEnabled = True
        Me.cmbMetCal.Items.AddRange(New Object() {"0  IME", "1  VAN", "2  CAR", "3  INS", "4 SCO", "5 GAM"})
        Me.cmbMetCal.Location = New System.Drawing.Point(234, 18)
        Me.cmbMetCal.Name = "cmbMetCal"
        Me.cmbMetCal.Size = New System.Drawing.Size(59, 21)
        Me.cmbMetCal.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbMetCal, "Método de cálculo")
        '
        'Label40
        '
        Me.Label40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(175, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(59, 21)
        Me.Label40.TabIndex = 9
        Me.Label40.Text = "Método"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label40, "Método de cálculo")
        '
        'txtLimFonAho
        '
        Me.txtLimFonAho.Location = New System.Drawing.Point(120, 9)
        Me.txtLimFonAho.MaxLength = 12
        Me.txtLimFonAho.Name = "txtLimFonAho"
        Me.txtLimFonAho.Size = New System.Drawing.Size(88, 20)
        Me.txtLimFonAho.TabIndex = 1
        Me.txtLimFonAho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLimFonAho, "Límite para fondo de ahorro")
        '
        'Label41
        '
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label41.Location = New System.Drawing.Point(6, 9)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(114, 20)
        Me.Label41.TabIndex = 107
        Me.Label41.Text = "Límite Fondo Ahorro"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label41, "Formato de Recibo de nómina")
        '
        'chkD13
        '
        Me.chkD13.Location = New System.Drawing.Point(175, 60)
        Me.chkD13.Name = "chkD13"
        Me.chkD13.Size = New System.Drawing.Size(138, 16)
        Me.chkD13.TabIndex = 10
        Me.chkD13.Text = "13  Fondo de ahorro"
        Me.ToolTip1.SetToolTip(Me.chkD13, "Calcular automáticamente al registrar deducciones")
        '
        'chkImss
        '
        Me.chkImss.Location = New System.Drawing.Point(8, 192)
        Me.chkImss.Name = "chkImss"
        Me.chkImss.Size = New System.Drawing.Size(304, 16)
        Me.chkImss.TabIndex = 39
        Me.chkImss.Text = "Calcular IMSS por período completo"
        Me.ToolTip1.SetToolTip(Me.chkImss, "Calcular IMSS por período completo")
        '
        'txtMaxHrsTrab
        '
        Me.txtMaxHrsTrab.Location = New System.Drawing.Point(209, 25)
        Me.txtMaxHrsTrab.MaxLength = 12
        Me.txtMaxHrsTrab.Name = "txtMaxHrsTrab"
        Me.txtMaxHrsTrab.Size = New System.Drawing.Size(63, 20)
        Me.txtMaxHrsTrab.TabIndex = 1
        Me.txtMaxHrsTrab.Text = "0.00"
        Me.txtMaxHrsTrab.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMaxHrsTrab, "Máximo de horas trabajadas para reloj checador")
        '
        'Label42
        '
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(209, 9)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(63, 16)
        Me.Label42.TabIndex = 109
        Me.Label42.Text = "Max horas"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label42, "Máximo de horas trabajadas para reloj checador")
        '
        'chkNoGraCtaBan
        '
        Me.chkNoGraCtaBan.Location = New System.Drawing.Point(8, 149)
        Me.chkNoGraCtaBan.Name = "chkNoGraCtaBan"
        Me.chkNoGraCtaBan.Size = New System.Drawing.Size(304, 16)
        Me.chkNoGraCtaBan.TabIndex = 40
        Me.chkNoGraCtaBan.Text = "No grabar en archivo TEF empleados sin cta bancaria"
        Me.ToolTip1.SetToolTip(Me.chkNoGraCtaBan, "No grabar en archivo TEF empleados sin cta bancaria (Sólo Bancomer y Banregio)")
        '
        'cmbTipNom
        '
        Me.cmbTipNom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipNom.Items.AddRange(New Object() {"Semanal", "Decenal", "Quincenal"})
        Me.cmbTipNom.Location = New System.Drawing.Point(96, 36)
        Me.cmbTipNom.Name = "cmbTipNom"
        Me.cmbTipNom.Size = New System.Drawing.Size(76, 21)
        Me.cmbTipNom.TabIndex = 135
        Me.ToolTip1.SetToolTip(Me.cmbTipNom, "Tipo de nómina.  Forma de pago.")
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label43.Location = New System.Drawing.Point(8, 36)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(88, 20)
        Me.Label43.TabIndex = 108
        Me.Label43.Text = "Tipo de nómina"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label43, "Tipo de nómina.  Forma de pago.")
        '
        'chkModNom
        '
        Me.chkModNom.Location = New System.Drawing.Point(8, 206)
        Me.chkModNom.Name = "chkModNom"
        Me.chkModNom.Size = New System.Drawing.Size(304, 16)
        Me.chkModNom.TabIndex = 41
        Me.chkModNom.Text = "Permitir modificar nóminas ya generadas"
        Me.ToolTip1.SetToolTip(Me.chkModNom, "Permitir modificar nóminas ya generadas")
        '
        'chkNoIngAnt
        '
        Me.chkNoIngAnt.Location = New System.Drawing.Point(8, 220)
        Me.chkNoIngAnt.Name = "chkNoIngAnt"
        Me.chkNoIngAnt.Size = New System.Drawing.Size(304, 16)
        Me.chkNoIngAnt.TabIndex = 42
        Me.chkNoIngAnt.Text = "Habilitar opción, No incluir ingresos anteriores para Ispt"
        Me.ToolTip1.SetToolTip(Me.chkNoIngAnt, "Habilitar opción, No incluir ingresos anteriores para Ispt")
        '
        'chkTimbrar
        '
        Me.chkTimbrar.ForeColor = System.Drawing.Color.Red
        Me.chkTimbrar.Location = New System.Drawing.Point(8, 431)
        Me.chkTimbrar.Name = "chkTimbrar"
        Me.chkTimbrar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTimbrar.Size = New System.Drawing.Size(200, 16)
        Me.chkTimbrar.TabIndex = 43
        Me.chkTimbrar.Text = "Timbrar al generar nómina (CFDI)"
        Me.ToolTip1.SetToolTip(Me.chkTimbrar, "Timbrar al generar nómina")
        '
        'btnDemo
        '
        Me.btnDemo.Location = New System.Drawing.Point(267, 11)
        Me.btnDemo.Name = "btnDemo"
        Me.btnDemo.Size = New System.Drawing.Size(47, 20)
        Me.btnDemo.TabIndex = 141
        Me.btnDemo.Text = "Demo"
        Me.ToolTip1.SetToolTip(Me.btnDemo, "Asignar usuario y contraseña para servidor de pruebas")
        '
        'chkDemo
        '
        Me.chkDemo.ForeColor = System.Drawing.Color.Red
        Me.chkDemo.Location = New System.Drawing.Point(8, 446)
        Me.chkDemo.Name = "chkDemo"
        Me.chkDemo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDemo.Size = New System.Drawing.Size(232, 16)
        Me.chkDemo.TabIndex = 68
        Me.chkDemo.Text = "CFDI Nómina Demo"
        Me.ToolTip1.SetToolTip(Me.chkDemo, "Facturación CFDI demo")
        '
        'txtPswPac
        '
        Me.txtPswPac.Location = New System.Drawing.Point(116, 52)
        Me.txtPswPac.MaxLength = 100
        Me.txtPswPac.Name = "txtPswPac"
        Me.txtPswPac.PasswordChar = "*"c
        Me.txtPswPac.Size = New System.Drawing.Size(198, 20)
        Me.txtPswPac.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.txtPswPac, "Contraseña")
        '
        'lblUsu
        '
        Me.lblUsu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUsu.Location = New System.Drawing.Point(8, 32)
        Me.lblUsu.Name = "lblUsu"
        Me.lblUsu.Size = New System.Drawing.Size(108, 20)
        Me.lblUsu.TabIndex = 138
        Me.lblUsu.Text = "Usuario"
        Me.lblUsu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUsu, "Usuario")
        '
        'btnPath
        '
        Me.btnPath.Image = CType(resources.GetObject("btnPath.Image"), System.Drawing.Image)
        Me.btnPath.Location = New System.Drawing.Point(242, 8)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.Size = New System.Drawing.Size(24, 24)
        Me.btnPath.TabIndex = 137
        Me.ToolTip1.SetToolTip(Me.btnPath, "Explorador")
        Me.btnPath.Visible = False
        '
        'lblPsw
        '
        Me.lblPsw.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPsw.Location = New System.Drawing.Point(8, 52)
        Me.lblPsw.Name = "lblPsw"
        Me.lblPsw.Size = New System.Drawing.Size(108, 20)
        Me.lblPsw.TabIndex = 136
        Me.lblPsw.Text = "Contraseña"
        Me.lblPsw.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPsw, "Password")
        '
        'txtUsuPac
        '
        Me.txtUsuPac.Location = New System.Drawing.Point(116, 32)
        Me.txtUsuPac.MaxLength = 100
        Me.txtUsuPac.Name = "txtUsuPac"
        Me.txtUsuPac.Size = New System.Drawing.Size(198, 20)
        Me.txtUsuPac.TabIndex = 133
        Me.ToolTip1.SetToolTip(Me.txtUsuPac, "Número de usuario Pac")
        '
        'lblPac
        '
        Me.lblPac.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPac.Location = New System.Drawing.Point(8, 12)
        Me.lblPac.Name = "lblPac"
        Me.lblPac.Size = New System.Drawing.Size(108, 20)
        Me.lblPac.TabIndex = 131
        Me.lblPac.Text = "Timbrar con PAC"
        Me.lblPac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPac, "Proveedor Autorizadado contratado para Timbrar Facturas")
        '
        'cmbPac
        '
        Me.cmbPac.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPac.FormattingEnabled = True
        Me.cmbPac.Items.AddRange(New Object() {"Solución Factible", "Buzón Fiscal", "Edicom"})
        Me.cmbPac.Location = New System.Drawing.Point(116, 11)
        Me.cmbPac.Name = "cmbPac"
        Me.cmbPac.Size = New System.Drawing.Size(123, 21)
        Me.cmbPac.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.cmbPac, "Proveedor Autorizadado contratado para Timbrar Facturas")
        '
        'chkRecCfdi
        '
        Me.chkRecCfdi.Location = New System.Drawing.Point(8, 234)
        Me.chkRecCfdi.Name = "chkRecCfdi"
        Me.chkRecCfdi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecCfdi.Size = New System.Drawing.Size(257, 16)
        Me.chkRecCfdi.TabIndex = 134
        Me.chkRecCfdi.Text = "Recibo de nómina en formato CFDI"
        Me.ToolTip1.SetToolTip(Me.chkRecCfdi, "Recibo de nómina en formato CFDI")
        '
        'txtPunt
        '
        Me.txtPunt.Location = New System.Drawing.Point(87, 38)
        Me.txtPunt.MaxLength = 12
        Me.txtPunt.Name = "txtPunt"
        Me.txtPunt.Size = New System.Drawing.Size(63, 20)
        Me.txtPunt.TabIndex = 0
        Me.txtPunt.Text = "90.00"
        Me.txtPunt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPunt, "Base para cálculo de puntualidad")
        '
        'Label44
        '
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label44.Location = New System.Drawing.Point(6, 38)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(81, 20)
        Me.Label44.TabIndex = 132
        Me.Label44.Text = "Puntualidad"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label44, "Base para cálculo de puntualidad")
        '
        'txtDesp1
        '
        Me.txtDesp1.Location = New System.Drawing.Point(87, 58)
        Me.txtDesp1.MaxLength = 12
        Me.txtDesp1.Name = "txtDesp1"
        Me.txtDesp1.Size = New System.Drawing.Size(63, 20)
        Me.txtDesp1.TabIndex = 1
        Me.txtDesp1.Text = "114.00"
        Me.txtDesp1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDesp1, "Base para cálculo de despensa 1")
        '
        'Label45
        '
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label45.Location = New System.Drawing.Point(6, 58)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(81, 20)
        Me.Label45.TabIndex = 134
        Me.Label45.Text = "Despensa 1"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label45, "Base para cálculo de despensa 1")
        '
        'txtDesp2
        '
        Me.txtDesp2.Location = New System.Drawing.Point(87, 78)
        Me.txtDesp2.MaxLength = 12
        Me.txtDesp2.Name = "txtDesp2"
        Me.txtDesp2.Size = New System.Drawing.Size(63, 20)
        Me.txtDesp2.TabIndex = 2
        Me.txtDesp2.Text = "90.00"
        Me.txtDesp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDesp2, "Base para cálculo de despensa 2")
        '
        'Label46
        '
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label46.Location = New System.Drawing.Point(6, 78)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(81, 20)
        Me.Label46.TabIndex = 136
        Me.Label46.Text = "Despensa 2"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label46, "Base para cálculo de despensa 2")
        '
        'txtPorcDesp2
        '
        Me.txtPorcDesp2.Location = New System.Drawing.Point(150, 78)
        Me.txtPorcDesp2.MaxLength = 12
        Me.txtPorcDesp2.Name = "txtPorcDesp2"
        Me.txtPorcDesp2.Size = New System.Drawing.Size(43, 20)
        Me.txtPorcDesp2.TabIndex = 3
        Me.txtPorcDesp2.Text = "7.00"
        Me.txtPorcDesp2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorcDesp2, "Porcentaje para cálculo de despensa 2")
        '
        'Label48
        '
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label48.Location = New System.Drawing.Point(87, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(63, 16)
        Me.Label48.TabIndex = 139
        Me.Label48.Text = "Imp Base"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label48, "Importe Base")
        '
        'Label49
        '
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label49.Location = New System.Drawing.Point(150, 22)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(43, 16)
        Me.Label49.TabIndex = 140
        Me.Label49.Text = "Porc%"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label49, "Porcentaje")
        '
        'txtPorcFondAho
        '
        Me.txtPorcFondAho.Location = New System.Drawing.Point(150, 98)
        Me.txtPorcFondAho.MaxLength = 12
        Me.txtPorcFondAho.Name = "txtPorcFondAho"
        Me.txtPorcFondAho.Size = New System.Drawing.Size(43, 20)
        Me.txtPorcFondAho.TabIndex = 5
        Me.txtPorcFondAho.Text = "8.00"
        Me.txtPorcFondAho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorcFondAho, "Porcentaje para cálculo de fondo de ahorro")
        '
        'Label47
        '
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label47.Location = New System.Drawing.Point(6, 98)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(81, 20)
        Me.Label47.TabIndex = 142
        Me.Label47.Text = "Fondo ahorro"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label47, "Porcentaje para cálculo de fondo de ahorro")
        '
        'txtFondAho
        '
        Me.txtFondAho.Location = New System.Drawing.Point(87, 98)
        Me.txtFondAho.MaxLength = 12
        Me.txtFondAho.Name = "txtFondAho"
        Me.txtFondAho.Size = New System.Drawing.Size(63, 20)
        Me.txtFondAho.TabIndex = 4
        Me.txtFondAho.Text = "1.40"
        Me.txtFondAho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFondAho, "Factor para cálculo de fondo de ahorro")
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(194, 78)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(15, 20)
        Me.Label50.TabIndex = 144
        Me.Label50.Text = "%"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label50, "Porcentaje")
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(194, 97)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(15, 20)
        Me.Label52.TabIndex = 145
        Me.Label52.Text = "%"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label52, "Porcentaje")
        '
        'chkI08
        '
        Me.chkI08.Location = New System.Drawing.Point(10, 32)
        Me.chkI08.Name = "chkI08"
        Me.chkI08.Size = New System.Drawing.Size(157, 16)
        Me.chkI08.TabIndex = 11
        Me.chkI08.Text = "08  Fondo de ahorro"
        Me.ToolTip1.SetToolTip(Me.chkI08, "Calcular automáticamente al registrar deducciones")
        '
        'fraParEsp
        '
        Me.fraParEsp.Controls.Add(Me.Label59)
        Me.fraParEsp.Controls.Add(Me.txtPorPunt)
        Me.fraParEsp.Controls.Add(Me.Label58)
        Me.fraParEsp.Controls.Add(Me.txtPorAsist)
        Me.fraParEsp.Controls.Add(Me.Label57)
        Me.fraParEsp.Controls.Add(Me.Label52)
        Me.fraParEsp.Controls.Add(Me.Label50)
        Me.fraParEsp.Controls.Add(Me.txtFondAho)
        Me.fraParEsp.Controls.Add(Me.Label47)
        Me.fraParEsp.Controls.Add(Me.txtPorcFondAho)
        Me.fraParEsp.Controls.Add(Me.Label49)
        Me.fraParEsp.Controls.Add(Me.Label48)
        Me.fraParEsp.Controls.Add(Me.txtPorcDesp2)
        Me.fraParEsp.Controls.Add(Me.Label46)
        Me.fraParEsp.Controls.Add(Me.txtDesp2)
        Me.fraParEsp.Controls.Add(Me.txtDesp1)
        Me.fraParEsp.Controls.Add(Me.txtPunt)
        Me.fraParEsp.Controls.Add(Me.Label45)
        Me.fraParEsp.Controls.Add(Me.Label44)
        Me.fraParEsp.Location = New System.Drawing.Point(334, 480)
        Me.fraParEsp.Name = "fraParEsp"
        Me.fraParEsp.Size = New System.Drawing.Size(211, 148)
        Me.fraParEsp.TabIndex = 13
        Me.fraParEsp.TabStop = False
        Me.fraParEsp.Text = "Parámetros para cálculos especiales"
        Me.ToolTip1.SetToolTip(Me.fraParEsp, "Sólo para método 2 CAR")
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(194, 38)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(15, 20)
        Me.Label59.TabIndex = 150
        Me.Label59.Text = "%"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label59, "Porcentaje")
        '
        'txtPorPunt
        '
        Me.txtPorPunt.Location = New System.Drawing.Point(150, 38)
        Me.txtPorPunt.MaxLength = 12
        Me.txtPorPunt.Name = "txtPorPunt"
        Me.txtPorPunt.Size = New System.Drawing.Size(43, 20)
        Me.txtPorPunt.TabIndex = 149
        Me.txtPorPunt.Text = "6.00"
        Me.txtPorPunt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorPunt, "Base para cálculo de puntualidad")
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(194, 116)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(15, 20)
        Me.Label58.TabIndex = 148
        Me.Label58.Text = "%"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label58, "Porcentaje")
        '
        'txtPorAsist
        '
        Me.txtPorAsist.Location = New System.Drawing.Point(150, 118)
        Me.txtPorAsist.MaxLength = 12
        Me.txtPorAsist.Name = "txtPorAsist"
        Me.txtPorAsist.Size = New System.Drawing.Size(43, 20)
        Me.txtPorAsist.TabIndex = 147
        Me.txtPorAsist.Text = "6.00"
        Me.txtPorAsist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorAsist, "Base para cálculo de asistencia")
        '
        'Label57
        '
        Me.Label57.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label57.Location = New System.Drawing.Point(7, 118)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(81, 20)
        Me.Label57.TabIndex = 146
        Me.Label57.Text = "Asistencia"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label57, "Base para cálculo de asistencia")
        '
        'chkRecCfdiEsp
        '
        Me.chkRecCfdiEsp.Location = New System.Drawing.Point(8, 248)
        Me.chkRecCfdiEsp.Name = "chkRecCfdiEsp"
        Me.chkRecCfdiEsp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRecCfdiEsp.Size = New System.Drawing.Size(257, 16)
        Me.chkRecCfdiEsp.TabIndex = 135
        Me.chkRecCfdiEsp.Text = "Recibo de nómina en formato especial"
        Me.ToolTip1.SetToolTip(Me.chkRecCfdiEsp, "Recibo de nómina en formato especial")
        '
        'ChkRedond
        '
        Me.ChkRedond.Location = New System.Drawing.Point(8, 262)
        Me.ChkRedond.Name = "ChkRedond"
        Me.ChkRedond.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkRedond.Size = New System.Drawing.Size(303, 16)
        Me.ChkRedond.TabIndex = 136
        Me.ChkRedond.Text = "Redondear cálculo de nómina a pesos (sin centavos)"
        Me.ToolTip1.SetToolTip(Me.ChkRedond, "Redondear cálculo de nómina a pesos (sin centavos)")
        '
        'chkNoCalc
        '
        Me.chkNoCalc.Location = New System.Drawing.Point(8, 276)
        Me.chkNoCalc.Name = "chkNoCalc"
        Me.chkNoCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoCalc.Size = New System.Drawing.Size(303, 16)
        Me.chkNoCalc.TabIndex = 137
        Me.chkNoCalc.Text = "No recalcular conceptos al grabar nómina"
        Me.ToolTip1.SetToolTip(Me.chkNoCalc, "No recalcular conceptos al grabar nómina")
        '
        'chkI35
        '
        Me.chkI35.Location = New System.Drawing.Point(10, 118)
        Me.chkI35.Name = "chkI35"
        Me.chkI35.Size = New System.Drawing.Size(157, 16)
        Me.chkI35.TabIndex = 12
        Me.chkI35.Text = "35  Ayuda para transporte"
        Me.ToolTip1.SetToolTip(Me.chkI35, "Calcular automáticamente al registrar deducciones")
        '
        'Label53
        '
        Me.Label53.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(69, 9)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(63, 16)
        Me.Label53.TabIndex = 150
        Me.Label53.Text = "Despensa %"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label53, "Porcentaje para cálculo automático de prenomina de vales de despensa (Ord+Sep+Vac)")
        '
        'txtValeDesp
        '
        Me.txtValeDesp.Location = New System.Drawing.Point(69, 25)
        Me.txtValeDesp.MaxLength = 12
        Me.txtValeDesp.Name = "txtValeDesp"
        Me.txtValeDesp.Size = New System.Drawing.Size(63, 20)
        Me.txtValeDesp.TabIndex = 149
        Me.txtValeDesp.Text = "11.10"
        Me.txtValeDesp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtValeDesp, "Porcentaje para cálculo automático de prenomina de vales de despensa (Ord+Sep+Vac)")
        '
        'chkModEmpBaj
        '
        Me.chkModEmpBaj.Location = New System.Drawing.Point(8, 290)
        Me.chkModEmpBaj.Name = "chkModEmpBaj"
        Me.chkModEmpBaj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkModEmpBaj.Size = New System.Drawing.Size(303, 16)
        Me.chkModEmpBaj.TabIndex = 138
        Me.chkModEmpBaj.Text = "Habilitar modificar prenómina de empleados inactivos"
        Me.ToolTip1.SetToolTip(Me.chkModEmpBaj, "Habilitar modificar prenómina de empleados dado de baja (Para casos de PTU)")
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.txtPorDespImss)
        Me.GroupBox15.Controls.Add(Me.Label56)
        Me.GroupBox15.Controls.Add(Me.txtPorPuntImss)
        Me.GroupBox15.Controls.Add(Me.Label55)
        Me.GroupBox15.Location = New System.Drawing.Point(558, 412)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(55, 114)
        Me.GroupBox15.TabIndex = 14
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "IMSS"
        Me.ToolTip1.SetToolTip(Me.GroupBox15, "Porcentajes de integración IMSS")
        '
        'txtPorDespImss
        '
        Me.txtPorDespImss.Location = New System.Drawing.Point(7, 78)
        Me.txtPorDespImss.MaxLength = 5
        Me.txtPorDespImss.Name = "txtPorDespImss"
        Me.txtPorDespImss.Size = New System.Drawing.Size(40, 20)
        Me.txtPorDespImss.TabIndex = 1
        Me.txtPorDespImss.Text = "999.9"
        Me.txtPorDespImss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPorDespImss, "Porcentaje de despensa para integración al IMSS")
        '
        'Label56
        '
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(7, 62)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(40, 16)
        Me.Label56.TabIndex = 90
        Me.Label56.Text = "%Desp"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label56, "Porcentaje de despensa para integración al IMSS")
        '
        'txtPorPuntImss
        '
        Me.txtPorPuntImss.Location = New System.Drawing.Point(7, 38)
        Me.txtPorPuntImss.MaxLength = 5
        Me.txtPorPuntImss.Name = "txtPorPuntImss"
        Me.txtPorPuntImss.Size = New System.Drawing.Size(40, 20)
        Me.txtPorPuntImss.TabIndex = 0
        Me.txtPorPuntImss.Text = "999.9"
        Me.txtPorPuntImss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPorPuntImss, "Porcentaje de puntualidad para integración al IMSS")
        '
        'Label55
        '
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(7, 22)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(40, 16)
        Me.Label55.TabIndex = 88
        Me.Label55.Text = "%Punt"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label55, "Porcentaje de puntualidad para integración al IMSS")
        '
        'chkComp
        '
        Me.chkComp.Location = New System.Drawing.Point(8, 304)
        Me.chkComp.Name = "chkComp"
        Me.chkComp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkComp.Size = New System.Drawing.Size(303, 16)
        Me.chkComp.TabIndex = 139
        Me.chkComp.Text = "Habilitar compensación automática (18)"
        Me.ToolTip1.SetToolTip(Me.chkComp, "Habilitar compensación automática (18)")
        '
        'chkNoValCert
        '
        Me.chkNoValCert.Location = New System.Drawing.Point(8, 318)
        Me.chkNoValCert.Name = "chkNoValCert"
        Me.chkNoValCert.Size = New System.Drawing.Size(303, 16)
        Me.chkNoValCert.TabIndex = 154
        Me.chkNoValCert.Text = "Ignorar validación de certificado remoto al enviar correo."
        Me.ToolTip1.SetToolTip(Me.chkNoValCert, "Ignorar validación de certificado remoto al enviar correo.")
        '
        'chkGraDedImpExe
        '
        Me.chkGraDedImpExe.Location = New System.Drawing.Point(8, 332)
        Me.chkGraDedImpExe.Name = "chkGraDedImpExe"
        Me.chkGraDedImpExe.Size = New System.Drawing.Size(303, 16)
        Me.chkGraDedImpExe.TabIndex = 155
        Me.chkGraDedImpExe.Text = "Grabar en XML, deducciones como Importe Exento"
        Me.ToolTip1.SetToolTip(Me.chkGraDedImpExe, "Grabar en XML, deducciones como Importe Exento")
        '
        'chkPerZro
        '
        Me.chkPerZro.Location = New System.Drawing.Point(8, 346)
        Me.chkPerZro.Name = "chkPerZro"
        Me.chkPerZro.Size = New System.Drawing.Size(278, 16)
        Me.chkPerZro.TabIndex = 121
        Me.chkPerZro.Text = "Permitir nóminas en cero"
        Me.ToolTip1.SetToolTip(Me.chkPerZro, "Permitir generar nóminas en cero pago.  No puede ser timbrada.")
        '
        'txtImpEdo
        '
        Me.txtImpEdo.Location = New System.Drawing.Point(9, 34)
        Me.txtImpEdo.MaxLength = 12
        Me.txtImpEdo.Name = "txtImpEdo"
        Me.txtImpEdo.Size = New System.Drawing.Size(88, 20)
        Me.txtImpEdo.TabIndex = 0
        Me.txtImpEdo.Text = "1.80"
        Me.txtImpEdo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtImpEdo, "Porcentaje de impuesto al estado")
        '
        'Label60
        '
        Me.Label60.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(9, 18)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(88, 16)
        Me.Label60.TabIndex = 8
        Me.Label60.Text = "Al estado"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label60, "Porcentaje de impuesto al estado")
        '
        'Label61
        '
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(97, 18)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(88, 16)
        Me.Label61.TabIndex = 9
        Me.Label61.Text = "Educación"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label61, "Porcentaje de impuesto a la educación")
        '
        'txtImpEdu
        '
        Me.txtImpEdu.Location = New System.Drawing.Point(97, 34)
        Me.txtImpEdu.MaxLength = 12
        Me.txtImpEdu.Name = "txtImpEdu"
        Me.txtImpEdu.Size = New System.Drawing.Size(88, 20)
        Me.txtImpEdu.TabIndex = 1
        Me.txtImpEdu.Text = "35.00"
        Me.txtImpEdu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtImpEdu, "Porcentaje de impuesto a la educación")
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(63, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(55, 16)
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "U.M.I."
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label34, "UMI:  Unidad Mixta Infonavit")
        '
        'txtUmi
        '
        Me.txtUmi.Location = New System.Drawing.Point(63, 32)
        Me.txtUmi.MaxLength = 12
        Me.txtUmi.Name = "txtUmi"
        Me.txtUmi.Size = New System.Drawing.Size(55, 20)
        Me.txtUmi.TabIndex = 13
        Me.txtUmi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUmi, "UMI:  Unidad Mixta Infonavit")
        '
        'cmbTabla
        '
        Me.cmbTabla.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTabla.Items.AddRange(New Object() {"", "Tipos de regimen", "Entidad federativa", "Regimen fiscal", "Tipo de contrato", "Percepciones", "Deducciones", "Bancos"})
        Me.cmbTabla.Location = New System.Drawing.Point(124, 573)
        Me.cmbTabla.Name = "cmbTabla"
        Me.cmbTabla.Size = New System.Drawing.Size(142, 21)
        Me.cmbTabla.TabIndex = 136
        Me.ToolTip1.SetToolTip(Me.cmbTabla, "Tablas Sat")
        '
        'Label62
        '
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label62.Location = New System.Drawing.Point(16, 573)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(108, 20)
        Me.Label62.TabIndex = 139
        Me.Label62.Text = "Tablas Sat"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label62, "Usuario")
        '
        'btnCrearTabla
        '
        Me.btnCrearTabla.BackgroundImage = CType(resources.GetObject("btnCrearTabla.BackgroundImage"), System.Drawing.Image)
        Me.btnCrearTabla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCrearTabla.Location = New System.Drawing.Point(272, 572)
        Me.btnCrearTabla.Name = "btnCrearTabla"
        Me.btnCrearTabla.Size = New System.Drawing.Size(50, 24)
        Me.btnCrearTabla.TabIndex = 140
        Me.btnCrearTabla.Text = "Crear"
        Me.ToolTip1.SetToolTip(Me.btnCrearTabla, "Crear tablaSat")
        Me.btnCrearTabla.UseVisualStyleBackColor = True
        '
        'chkExe
        '
        Me.chkExe.Location = New System.Drawing.Point(8, 360)
        Me.chkExe.Name = "chkExe"
        Me.chkExe.Size = New System.Drawing.Size(278, 16)
        Me.chkExe.TabIndex = 156
        Me.chkExe.Text = "Exhibir exento en recibo y reporte de nómina"
        Me.ToolTip1.SetToolTip(Me.chkExe, "Exhibir exento en recibo y reporte de nómina")
        '
        'cmbUniBas
        '
        Me.cmbUniBas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUniBas.Items.AddRange(New Object() {"Horas", "Dias"})
        Me.cmbUniBas.Location = New System.Drawing.Point(137, 25)
        Me.cmbUniBas.MaxLength = 1
        Me.cmbUniBas.Name = "cmbUniBas"
        Me.cmbUniBas.Size = New System.Drawing.Size(72, 21)
        Me.cmbUniBas.TabIndex = 152
        Me.ToolTip1.SetToolTip(Me.cmbUniBas, "Unidad base para sueldo: Horas. dias")
        '
        'Label54
        '
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label54.Location = New System.Drawing.Point(137, 9)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(72, 16)
        Me.Label54.TabIndex = 153
        Me.Label54.Text = "Unid base"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label54, "Unidad base para sueldo: Horas, dias")
        '
        'chkAgrIndAnt
        '
        Me.chkAgrIndAnt.Location = New System.Drawing.Point(8, 374)
        Me.chkAgrIndAnt.Name = "chkAgrIndAnt"
        Me.chkAgrIndAnt.Size = New System.Drawing.Size(306, 16)
        Me.chkAgrIndAnt.TabIndex = 157
        Me.chkAgrIndAnt.Text = "En nómina de finiquito agregar indemnización y antiguedad"
        Me.ToolTip1.SetToolTip(Me.chkAgrIndAnt, "Exhibir exento en recibo y reporte de nómina")
        '
        'chkNoFon
        '
        Me.chkNoFon.Location = New System.Drawing.Point(8, 388)
        Me.chkNoFon.Name = "chkNoFon"
        Me.chkNoFon.Size = New System.Drawing.Size(306, 16)
        Me.chkNoFon.TabIndex = 158
        Me.chkNoFon.Text = "No exhibir saldo Fonacot en recibo de nómina"
        Me.ToolTip1.SetToolTip(Me.chkNoFon, "No exhibir saldo Fonacot en recibo de nómina")
        '
        'chkNoInf
        '
        Me.chkNoInf.Location = New System.Drawing.Point(8, 402)
        Me.chkNoInf.Name = "chkNoInf"
        Me.chkNoInf.Size = New System.Drawing.Size(306, 16)
        Me.chkNoInf.TabIndex = 159
        Me.chkNoInf.Text = "No exhibir saldo Infonavit en recibo de nómina"
        Me.ToolTip1.SetToolTip(Me.chkNoInf, "No exhibir saldo Infonavit en recibo de nómina")
        '
        'chkNoIspt
        '
        Me.chkNoIspt.AutoSize = True
        Me.chkNoIspt.Location = New System.Drawing.Point(173, 103)
        Me.chkNoIspt.Name = "chkNoIspt"
        Me.chkNoIspt.Size = New System.Drawing.Size(142, 17)
        Me.chkNoIspt.TabIndex = 160
        Me.chkNoIspt.Text = "No calc ISPT SD <= SM"
        Me.ToolTip1.SetToolTip(Me.chkNoIspt, "No calcular ISPT si sueldo diario <= salario mínimo")
        '
        'chkAplSalIsptFav
        '
        Me.chkAplSalIsptFav.Location = New System.Drawing.Point(8, 416)
        Me.chkAplSalIsptFav.Name = "chkAplSalIsptFav"
        Me.chkAplSalIsptFav.Size = New System.Drawing.Size(306, 16)
        Me.chkAplSalIsptFav.TabIndex = 160
        Me.chkAplSalIsptFav.Text = "Aplicar saldo Ispt a favor  al calcular nómina"
        Me.ToolTip1.SetToolTip(Me.chkAplSalIsptFav, "No exhibir saldo Infonavit en recibo de nómina")
        '
        'chkSubSoloMes
        '
        Me.chkSubSoloMes.AutoSize = True
        Me.chkSubSoloMes.Location = New System.Drawing.Point(153, 615)
        Me.chkSubSoloMes.Name = "chkSubSoloMes"
        Me.chkSubSoloMes.Size = New System.Drawing.Size(169, 17)
        Me.chkSubSoloMes.TabIndex = 161
        Me.chkSubSoloMes.Text = "Aplicar subsidio sólo en el mes"
        Me.ToolTip1.SetToolTip(Me.chkSubSoloMes, "Aplicar subsidio sólo en período mensual")
        '
        'chkSub2020
        '
        Me.chkSub2020.AutoSize = True
        Me.chkSub2020.Location = New System.Drawing.Point(153, 599)
        Me.chkSub2020.Name = "chkSub2020"
        Me.chkSub2020.Size = New System.Drawing.Size(126, 17)
        Me.chkSub2020.TabIndex = 162
        Me.chkSub2020.Text = "Aplicar subsidio 2020"
        Me.ToolTip1.SetToolTip(Me.chkSub2020, "Aplicar subsidio de acuerdo a cambios en 2020")
        '
        'chkSubIngTot
        '
        Me.chkSubIngTot.AutoSize = True
        Me.chkSubIngTot.Location = New System.Drawing.Point(8, 599)
        Me.chkSubIngTot.Name = "chkSubIngTot"
        Me.chkSubIngTot.Size = New System.Drawing.Size(135, 17)
        Me.chkSubIngTot.TabIndex = 163
        Me.chkSubIngTot.Text = "Subsidio sobre total ing"
        Me.ToolTip1.SetToolTip(Me.chkSubIngTot, "Aplicar subsidio e ISR sobre ingresos totales")
        '
        'ChkNoImss
        '
        Me.ChkNoImss.AutoSize = True
        Me.ChkNoImss.Location = New System.Drawing.Point(173, 117)
        Me.ChkNoImss.Name = "ChkNoImss"
        Me.ChkNoImss.Size = New System.Drawing.Size(130, 17)
        Me.ChkNoImss.TabIndex = 164
        Me.ChkNoImss.Text = "No IMSS en SM + PD"
        Me.ToolTip1.SetToolTip(Me.ChkNoImss, "No IMSS en SM + prima dominical")
        '
        'chkFacInt
        '
        Me.chkFacInt.AutoSize = True
        Me.chkFacInt.Location = New System.Drawing.Point(340, 635)
        Me.chkFacInt.Name = "chkFacInt"
        Me.chkFacInt.Size = New System.Drawing.Size(126, 17)
        Me.chkFacInt.TabIndex = 164
        Me.chkFacInt.Text = "Factor de integración"
        Me.ToolTip1.SetToolTip(Me.chkFacInt, "Factor de integración")
        '
        'txtDiaGra
        '
        Me.txtDiaGra.Location = New System.Drawing.Point(564, 545)
        Me.txtDiaGra.MaxLength = 2
        Me.txtDiaGra.Name = "txtDiaGra"
        Me.txtDiaGra.Size = New System.Drawing.Size(40, 20)
        Me.txtDiaGra.TabIndex = 165
        Me.txtDiaGra.Text = "99"
        Me.txtDiaGra.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDiaGra, "Dias de gratificación para facctor de integración")
        '
        'Label63
        '
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(564, 529)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(40, 16)
        Me.Label63.TabIndex = 166
        Me.Label63.Text = "DiaGra"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label63, "Dias de gratificación para facctor de integración")
        '
        'chkHabAgu
        '
        Me.chkHabAgu.Location = New System.Drawing.Point(153, 346)
        Me.chkHabAgu.Name = "chkHabAgu"
        Me.chkHabAgu.Size = New System.Drawing.Size(123, 16)
        Me.chkHabAgu.TabIndex = 161
        Me.chkHabAgu.Text = "Habilitar aguinaldo"
        Me.ToolTip1.SetToolTip(Me.chkHabAgu, "Habilitar aguinaldo en cálculo de nómina")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkHabAgu)
        Me.GroupBox2.Controls.Add(Me.chkAplSalIsptFav)
        Me.GroupBox2.Controls.Add(Me.chkNoInf)
        Me.GroupBox2.Controls.Add(Me.chkNoFon)
        Me.GroupBox2.Controls.Add(Me.chkAgrIndAnt)
        Me.GroupBox2.Controls.Add(Me.chkExe)
        Me.GroupBox2.Controls.Add(Me.chkPerZro)
        Me.GroupBox2.Controls.Add(Me.chkGraDedImpExe)
        Me.GroupBox2.Controls.Add(Me.chkNoValCert)
        Me.GroupBox2.Controls.Add(Me.chkComp)
        Me.GroupBox2.Controls.Add(Me.chkModEmpBaj)
        Me.GroupBox2.Controls.Add(Me.chkNoCalc)
        Me.GroupBox2.Controls.Add(Me.ChkRedond)
        Me.GroupBox2.Controls.Add(Me.chkRecCfdiEsp)
        Me.GroupBox2.Controls.Add(Me.chkRecCfdi)
        Me.GroupBox2.Controls.Add(Me.chkTimbrar)
        Me.GroupBox2.Controls.Add(Me.chkNoIngAnt)
        Me.GroupBox2.Controls.Add(Me.PictureBox7)
        Me.GroupBox2.Controls.Add(Me.chkModNom)
        Me.GroupBox2.Controls.Add(Me.chkNoGraCtaBan)
        Me.GroupBox2.Controls.Add(Me.chkImss)
        Me.GroupBox2.Controls.Add(Me.chkHabAbm)
        Me.GroupBox2.Controls.Add(Me.chkDemo)
        Me.GroupBox2.Controls.Add(Me.chkUniCon)
        Me.GroupBox2.Controls.Add(Me.chkTef)
        Me.GroupBox2.Controls.Add(Me.chkBorNom)
        Me.GroupBox2.Controls.Add(Me.chkValDia)
        Me.GroupBox2.Controls.Add(Me.chkDiaBas)
        Me.GroupBox2.Controls.Add(Me.chkSumComp)
        Me.GroupBox2.Controls.Add(Me.chkSubEmp)
        Me.GroupBox2.Controls.Add(Me.chkNoPue)
        Me.GroupBox2.Controls.Add(Me.chkNoDep)
        Me.GroupBox2.Controls.Add(Me.chkNoCla)
        Me.GroupBox2.Controls.Add(Me.chkIntCnt)
        Me.GroupBox2.Controls.Add(Me.chkNomEmp)
        Me.GroupBox2.Location = New System.Drawing.Point(618, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(320, 482)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(241, 434)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox7.TabIndex = 132
        Me.PictureBox7.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtFacDiaMes)
        Me.GroupBox1.Controls.Add(Me.txtDiasMaxIncap)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtTca)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCntAgu)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtPri)
        Me.GroupBox1.Controls.Add(Me.txtDiaBasAgu)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(224, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Tipo de Cambio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "D/Aguinaldo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(72, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Prima Vacac"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtUmi)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.dtpFecSalMin)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtSalMinDf)
        Me.GroupBox3.Controls.Add(Me.txtSalMin)
        Me.GroupBox3.Location = New System.Drawing.Point(333, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 59)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.PicLogoBanco)
        Me.GroupBox7.Controls.Add(Me.txtBan)
        Me.GroupBox7.Controls.Add(Me.lblBan)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 369)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(320, 80)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtForTarj)
        Me.GroupBox6.Controls.Add(Me.txtForEtTt)
        Me.GroupBox6.Controls.Add(Me.txtForTti)
        Me.GroupBox6.Controls.Add(Me.txtForCred)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.txtForLiq)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.txtRecNom)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.txtForEti)
        Me.GroupBox6.Location = New System.Drawing.Point(333, 145)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(280, 100)
        Me.GroupBox6.TabIndex = 9
        Me.GroupBox6.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPtuPor)
        Me.GroupBox4.Controls.Add(Me.txtPtuTop)
        Me.GroupBox4.Controls.Add(Me.txtPtuPorcImp)
        Me.GroupBox4.Controls.Add(Me.txtPtuPorcDias)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.txtDiaCom)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.txtDiaPtu)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.lblPtuTop)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txtPtuImp)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Location = New System.Drawing.Point(332, 316)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 94)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(96, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 16)
        Me.Label17.TabIndex = 86
        Me.Label17.Text = "%Dias"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(192, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 24)
        Me.Label10.TabIndex = 72
        Me.Label10.Text = "PTU"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtNomTest)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.txtNomCont)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(320, 104)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.cmbRtf)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Controls.Add(Me.txtPathWord)
        Me.GroupBox8.Controls.Add(Me.Label23)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 287)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(320, 80)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label54)
        Me.GroupBox10.Controls.Add(Me.cmbUniBas)
        Me.GroupBox10.Controls.Add(Me.Label53)
        Me.GroupBox10.Controls.Add(Me.txtValeDesp)
        Me.GroupBox10.Controls.Add(Me.txtMaxHrsTrab)
        Me.GroupBox10.Controls.Add(Me.Label42)
        Me.GroupBox10.Controls.Add(Me.txtModSal)
        Me.GroupBox10.Controls.Add(Me.Label37)
        Me.GroupBox10.Location = New System.Drawing.Point(333, 93)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(279, 51)
        Me.GroupBox10.TabIndex = 8
        Me.GroupBox10.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.ChkNoImss)
        Me.GroupBox12.Controls.Add(Me.chkI35)
        Me.GroupBox12.Controls.Add(Me.chkI08)
        Me.GroupBox12.Controls.Add(Me.chkNoIspt)
        Me.GroupBox12.Controls.Add(Me.chkD13)
        Me.GroupBox12.Controls.Add(Me.Label40)
        Me.GroupBox12.Controls.Add(Me.cmbMetCal)
        Me.GroupBox12.Controls.Add(Me.chkI25)
        Me.GroupBox12.Controls.Add(Me.chkD16)
        Me.GroupBox12.Controls.Add(Me.Label39)
        Me.GroupBox12.Controls.Add(Me.chkI29)
        Me.GroupBox12.Controls.Add(Me.chkI28)
        Me.GroupBox12.Controls.Add(Me.chkI27)
        Me.GroupBox12.Controls.Add(Me.chkI26)
        Me.GroupBox12.Controls.Add(Me.Label51)
        Me.GroupBox12.Location = New System.Drawing.Point(618, 525)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(320, 137)
        Me.GroupBox12.TabIndex = 15
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Conceptos con cálculos especiales automáticos"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.Blue
        Me.Label39.Location = New System.Drawing.Point(173, 44)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(85, 13)
        Me.Label39.TabIndex = 5
        Me.Label39.Text = "DEDUCCIONES"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.ForeColor = System.Drawing.Color.Blue
        Me.Label51.Location = New System.Drawing.Point(8, 17)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(90, 13)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "PERCEPCIONES"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.cmbTipNom)
        Me.GroupBox11.Controls.Add(Me.Label43)
        Me.GroupBox11.Controls.Add(Me.lblTipPol)
        Me.GroupBox11.Controls.Add(Me.txtTp)
        Me.GroupBox11.Controls.Add(Me.Label15)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(320, 69)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label41)
        Me.GroupBox13.Controls.Add(Me.txtLimFonAho)
        Me.GroupBox13.Location = New System.Drawing.Point(7, 451)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(320, 35)
        Me.GroupBox13.TabIndex = 5
        Me.GroupBox13.TabStop = False
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.btnDemo)
        Me.GroupBox14.Controls.Add(Me.lblUsu)
        Me.GroupBox14.Controls.Add(Me.btnPath)
        Me.GroupBox14.Controls.Add(Me.lblPsw)
        Me.GroupBox14.Controls.Add(Me.txtUsuPac)
        Me.GroupBox14.Controls.Add(Me.lblPac)
        Me.GroupBox14.Controls.Add(Me.cmbPac)
        Me.GroupBox14.Controls.Add(Me.txtPswPac)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 488)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(320, 82)
        Me.GroupBox14.TabIndex = 6
        Me.GroupBox14.TabStop = False
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.txtImpEdu)
        Me.GroupBox16.Controls.Add(Me.Label61)
        Me.GroupBox16.Controls.Add(Me.Label60)
        Me.GroupBox16.Controls.Add(Me.txtImpEdo)
        Me.GroupBox16.Location = New System.Drawing.Point(333, 412)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(210, 63)
        Me.GroupBox16.TabIndex = 12
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Impuestos al estado sobre nóminas"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 15
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.ToolTipText = "Actualizar catálogos SAT"
        '
        'frmNom_ManParametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(946, 671)
        Me.Controls.Add(Me.txtDiaGra)
        Me.Controls.Add(Me.Label63)
        Me.Controls.Add(Me.chkFacInt)
        Me.Controls.Add(Me.chkSubIngTot)
        Me.Controls.Add(Me.chkSub2020)
        Me.Controls.Add(Me.chkSubSoloMes)
        Me.Controls.Add(Me.btnCrearTabla)
        Me.Controls.Add(Me.Label62)
        Me.Controls.Add(Me.cmbTabla)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.fraParEsp)
        Me.Controls.Add(Me.GroupBox14)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Parámetros"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoBanco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.fraParEsp.ResumeLayout(False)
        Me.fraParEsp.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
