#Region "Imports"

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports Alvelor.clsInternet
Imports Alvelor.SysGen
Imports Sie.AddOn.ConectorSat

#End Region

Partial Public Class frmNom_AltaConceptos
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaConceptos))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
        Me.Grabar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton()
        Me.Cancelar = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton()
        Me.Imprimir = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.CrearConceptos = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.BorrarConceptos = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton10 = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRen = New System.Windows.Forms.TextBox()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbTab = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSub = New System.Windows.Forms.Label()
        Me.cmbUni = New System.Windows.Forms.ComboBox()
        Me.cmbHab = New System.Windows.Forms.ComboBox()
        Me.txtFac = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbSue = New System.Windows.Forms.ComboBox()
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbFol = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbMod = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtDesc = New ControlTextBoxString.clase_TextBoxString()
        Me.cmbPtu = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbIngVar = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudEspOpc = New System.Windows.Forms.NumericUpDown()
        Me.lblOpc = New System.Windows.Forms.Label()
        Me.cmbEspSue = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtEspPor = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtEspFij = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCveSat = New System.Windows.Forms.TextBox()
        Me.cmsConCon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarConceptosSATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblCveSat = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Ren = New DataGridTextBoxColumnNoActiveCell()
        Me.Concepto = New DataGridTextBoxColumnNoActiveCell()
        Me.CveSat = New DataGridTextBoxColumnNoActiveCell()
        Me.Uni = New DataGridTextBoxColumnNoActiveCell()
        Me.Sueldo = New DataGridTextBoxColumnNoActiveCell()
        Me.Hab = New DataGridTextBoxColumnNoActiveCell()
        Me.Tipo = New DataGridTextBoxColumnNoActiveCell()
        Me.Folio = New DataGridTextBoxColumnNoActiveCell()
        Me.Status = New DataGridTextBoxColumnNoActiveCell()
        Me.Ptu = New DataGridTextBoxColumnNoActiveCell()
        Me.IngVar = New DataGridTextBoxColumnNoActiveCell()
        Me.Factor = New DataGridTextBoxColumnNoActiveCell()
        Me.Opcion = New DataGridTextBoxColumnNoActiveCell()
        Me.TipoSueldo = New DataGridTextBoxColumnNoActiveCell()
        Me.Porcentaje = New DataGridTextBoxColumnNoActiveCell()
        Me.CantFija = New DataGridTextBoxColumnNoActiveCell()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudEspOpc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConCon.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton8, Me.ToolBarButton9, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Imprimir, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.CrearConceptos, Me.ToolBarButton5, Me.BorrarConceptos, Me.ToolBarButton4, Me.ToolBarButton6, Me.ToolBarButton7, Me.ToolBarButton10})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(1102, 28)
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
        Me.Grabar.ToolTipText = "Grabar Tabla "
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
        Me.Imprimir.ToolTipText = "Imprimir "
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
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'CrearConceptos
        '
        Me.CrearConceptos.ImageIndex = 16
        Me.CrearConceptos.Name = "CrearConceptos"
        Me.CrearConceptos.ToolTipText = "Crear conceptos predefinidos"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'BorrarConceptos
        '
        Me.BorrarConceptos.ImageIndex = 7
        Me.BorrarConceptos.Name = "BorrarConceptos"
        Me.BorrarConceptos.ToolTipText = "Borrar conceptos"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton10
        '
        Me.ToolBarButton10.ImageIndex = 17
        Me.ToolBarButton10.Name = "ToolBarButton10"
        Me.ToolBarButton10.ToolTipText = "Información"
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
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "No"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Clave de concepto")
        '
        'txtRen
        '
        Me.txtRen.Location = New System.Drawing.Point(8, 24)
        Me.txtRen.MaxLength = 2
        Me.txtRen.Name = "txtRen"
        Me.txtRen.Size = New System.Drawing.Size(24, 20)
        Me.txtRen.TabIndex = 0
        Me.txtRen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtRen, "Clave de concepto")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(1070, 129)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Ingresos  /  Deducciones"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(1072, 425)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Ren, Me.Concepto, Me.CveSat, Me.Uni, Me.Sueldo, Me.Hab, Me.Tipo, Me.Folio, Me.Status, Me.Ptu, Me.IngVar, Me.Factor, Me.Opcion, Me.TipoSueldo, Me.Porcentaje, Me.CantFija})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(1056, 617)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 98
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de conceptos")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(468, 635)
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
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Concepto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Tipo de concepto: Ingresos / Deducciones")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(1086, 454)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Agrupaciones")
        '
        'cmbTab
        '
        Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTab.Items.AddRange(New Object() {"Percepcciones", "Deducciones"})
        Me.cmbTab.Location = New System.Drawing.Point(80, 16)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(113, 21)
        Me.cmbTab.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTab, "Tipo de concepto:  Ingresos / Deducciones")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(271, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Unidad"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Unidad: Dias, Horas, Unidad.")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(407, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Habilitar"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Habiliar campo de captura. Cantidad, Unitario, Ambos")
        '
        'txtSub
        '
        Me.txtSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSub.Location = New System.Drawing.Point(32, 8)
        Me.txtSub.Name = "txtSub"
        Me.txtSub.Size = New System.Drawing.Size(212, 16)
        Me.txtSub.TabIndex = 106
        Me.txtSub.Text = "Descripción del concepto"
        Me.txtSub.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.txtSub, "Descripción del concepto")
        '
        'cmbUni
        '
        Me.cmbUni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUni.Items.AddRange(New Object() {"Dias", "Horas", "Unidad"})
        Me.cmbUni.Location = New System.Drawing.Point(271, 24)
        Me.cmbUni.Name = "cmbUni"
        Me.cmbUni.Size = New System.Drawing.Size(64, 21)
        Me.cmbUni.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmbUni, "Unidad: Dias, Horas, Unidad.")
        '
        'cmbHab
        '
        Me.cmbHab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHab.Items.AddRange(New Object() {"Cantidad", "Unitario", "Cantidad y Unitario"})
        Me.cmbHab.Location = New System.Drawing.Point(407, 24)
        Me.cmbHab.Name = "cmbHab"
        Me.cmbHab.Size = New System.Drawing.Size(120, 21)
        Me.cmbHab.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbHab, "Habiliar campo de captura. Cantidad, Unitario, Ambos")
        '
        'txtFac
        '
        Me.txtFac.Location = New System.Drawing.Point(783, 24)
        Me.txtFac.MaxLength = 12
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(80, 20)
        Me.txtFac.TabIndex = 11
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFac, "Factor (multiplica unidad por factor)")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(335, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 109
        Me.Label5.Text = "Sueldo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Sueldo: Diario, Integrado.")
        '
        'cmbSue
        '
        Me.cmbSue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSue.Items.AddRange(New Object() {"Diario", "Integrado"})
        Me.cmbSue.Location = New System.Drawing.Point(335, 24)
        Me.cmbSue.Name = "cmbSue"
        Me.cmbSue.Size = New System.Drawing.Size(72, 21)
        Me.cmbSue.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbSue, "Sueldo: Diario, Integrado.")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Valor", "Préstamo", "Ahorro"})
        Me.cmbTip.Location = New System.Drawing.Point(527, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(72, 21)
        Me.cmbTip.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo: Valor, Préstamo, Ahorro.")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(527, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 111
        Me.Label6.Text = "Tipo"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Tipo: Valor, Préstamo, Ahorro.")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(783, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 108
        Me.Label7.Text = "Factor"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Factor (multiplica unidad por factor)")
        '
        'cmbFol
        '
        Me.cmbFol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFol.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25"})
        Me.cmbFol.Location = New System.Drawing.Point(599, 24)
        Me.cmbFol.Name = "cmbFol"
        Me.cmbFol.Size = New System.Drawing.Size(40, 21)
        Me.cmbFol.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbFol, "Folio. 00=No asignado")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(599, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Folio"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Folio. 00=No asignado")
        '
        'cmbMod
        '
        Me.cmbMod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMod.Items.AddRange(New Object() {"No", "Si"})
        Me.cmbMod.Location = New System.Drawing.Point(639, 24)
        Me.cmbMod.Name = "cmbMod"
        Me.cmbMod.Size = New System.Drawing.Size(40, 21)
        Me.cmbMod.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.cmbMod, "Modificar concepto en PreNómina: No, Si")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(639, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 114
        Me.Label8.Text = "Status"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Modificar concepto en PreNómina: No, Si")
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(32, 24)
        Me.txtDesc.MaxLength = 80
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(212, 20)
        Me.txtDesc.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDesc, "Descripción del concepto")
        '
        'cmbPtu
        '
        Me.cmbPtu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPtu.Items.AddRange(New Object() {"No", "Dias", "Ingreso", "Ambos"})
        Me.cmbPtu.Location = New System.Drawing.Point(679, 24)
        Me.cmbPtu.Name = "cmbPtu"
        Me.cmbPtu.Size = New System.Drawing.Size(64, 21)
        Me.cmbPtu.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cmbPtu, "Considerar para Ptu: Dias, Ingreso, Ambos.")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(679, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 115
        Me.Label10.Text = "Ptu"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Considerar para Ptu: Dias, Ingreso, Ambos.")
        '
        'cmbIngVar
        '
        Me.cmbIngVar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIngVar.Items.AddRange(New Object() {"No", "Si"})
        Me.cmbIngVar.Location = New System.Drawing.Point(743, 24)
        Me.cmbIngVar.Name = "cmbIngVar"
        Me.cmbIngVar.Size = New System.Drawing.Size(40, 21)
        Me.cmbIngVar.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cmbIngVar, "Ingreso Variable (para IMSS): No, Si")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(743, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 16)
        Me.Label11.TabIndex = 117
        Me.Label11.Text = "IngVar"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Ingreso Variable (para IMSS): No, Si")
        '
        'nudEspOpc
        '
        Me.nudEspOpc.Location = New System.Drawing.Point(880, 24)
        Me.nudEspOpc.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudEspOpc.Name = "nudEspOpc"
        Me.nudEspOpc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nudEspOpc.Size = New System.Drawing.Size(33, 20)
        Me.nudEspOpc.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.nudEspOpc, "Opción ")
        '
        'lblOpc
        '
        Me.lblOpc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOpc.Location = New System.Drawing.Point(880, 8)
        Me.lblOpc.Name = "lblOpc"
        Me.lblOpc.Size = New System.Drawing.Size(33, 16)
        Me.lblOpc.TabIndex = 119
        Me.lblOpc.Text = "Opc"
        Me.lblOpc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblOpc, "Opción")
        '
        'cmbEspSue
        '
        Me.cmbEspSue.Items.AddRange(New Object() {"Dia", "Int"})
        Me.cmbEspSue.Location = New System.Drawing.Point(1054, 69)
        Me.cmbEspSue.Name = "cmbEspSue"
        Me.cmbEspSue.Size = New System.Drawing.Size(40, 21)
        Me.cmbEspSue.TabIndex = 13
        Me.cmbEspSue.Text = "Dia"
        Me.ToolTip1.SetToolTip(Me.cmbEspSue, "Sueldo: Diario, Integrado.")
        Me.cmbEspSue.Visible = False
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(1054, 53)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 16)
        Me.Label14.TabIndex = 122
        Me.Label14.Text = "Sue"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Sueldo:  Diario, Integrado")
        Me.Label14.Visible = False
        '
        'txtEspPor
        '
        Me.txtEspPor.Location = New System.Drawing.Point(913, 24)
        Me.txtEspPor.MaxLength = 12
        Me.txtEspPor.Name = "txtEspPor"
        Me.txtEspPor.Size = New System.Drawing.Size(39, 20)
        Me.txtEspPor.TabIndex = 14
        Me.txtEspPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEspPor, "Porcentaje")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(913, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(39, 16)
        Me.Label15.TabIndex = 124
        Me.Label15.Text = "Por%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Porcentaje")
        '
        'txtEspFij
        '
        Me.txtEspFij.Location = New System.Drawing.Point(952, 24)
        Me.txtEspFij.MaxLength = 12
        Me.txtEspFij.Name = "txtEspFij"
        Me.txtEspFij.Size = New System.Drawing.Size(62, 20)
        Me.txtEspFij.TabIndex = 15
        Me.txtEspFij.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEspFij, "Cantidad fija")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(952, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 16)
        Me.Label16.TabIndex = 126
        Me.Label16.Text = "Fijo"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Cantidad fija")
        '
        'txtCveSat
        '
        Me.txtCveSat.ContextMenuStrip = Me.cmsConCon
        Me.txtCveSat.Location = New System.Drawing.Point(244, 24)
        Me.txtCveSat.MaxLength = 3
        Me.txtCveSat.Name = "txtCveSat"
        Me.txtCveSat.Size = New System.Drawing.Size(27, 20)
        Me.txtCveSat.TabIndex = 2
        Me.txtCveSat.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCveSat, "Clic derecho pr consultar conceptos SAT")
        '
        'cmsConCon
        '
        Me.cmsConCon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarConceptosSATToolStripMenuItem})
        Me.cmsConCon.Name = "cmsConCon"
        Me.cmsConCon.Size = New System.Drawing.Size(208, 26)
        '
        'ConsultarConceptosSATToolStripMenuItem
        '
        Me.ConsultarConceptosSATToolStripMenuItem.Name = "ConsultarConceptosSATToolStripMenuItem"
        Me.ConsultarConceptosSATToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
        Me.ConsultarConceptosSATToolStripMenuItem.Text = "&Consultar conceptos SAT"
        '
        'lblCveSat
        '
        Me.lblCveSat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCveSat.Location = New System.Drawing.Point(244, 8)
        Me.lblCveSat.Name = "lblCveSat"
        Me.lblCveSat.Size = New System.Drawing.Size(27, 16)
        Me.lblCveSat.TabIndex = 128
        Me.lblCveSat.Text = "Sat"
        Me.lblCveSat.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblCveSat, "Clave de tipo de percepción o retención, requerida por el SAT.  Clic para exhibir" & _
        " claves.")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbTab)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(199, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 627)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 33
        Me.PicLogo.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblCveSat)
        Me.GroupBox9.Controls.Add(Me.Label16)
        Me.GroupBox9.Controls.Add(Me.txtCveSat)
        Me.GroupBox9.Controls.Add(Me.txtEspFij)
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.txtEspPor)
        Me.GroupBox9.Controls.Add(Me.lblOpc)
        Me.GroupBox9.Controls.Add(Me.nudEspOpc)
        Me.GroupBox9.Controls.Add(Me.Label11)
        Me.GroupBox9.Controls.Add(Me.cmbIngVar)
        Me.GroupBox9.Controls.Add(Me.Label10)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.cmbFol)
        Me.GroupBox9.Controls.Add(Me.cmbSue)
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.txtFac)
        Me.GroupBox9.Controls.Add(Me.txtDesc)
        Me.GroupBox9.Controls.Add(Me.cmbHab)
        Me.GroupBox9.Controls.Add(Me.txtSub)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtRen)
        Me.GroupBox9.Controls.Add(Me.cmbUni)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.cmbTip)
        Me.GroupBox9.Controls.Add(Me.cmbMod)
        Me.GroupBox9.Controls.Add(Me.cmbPtu)
        Me.GroupBox9.Location = New System.Drawing.Point(40, 104)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(1024, 48)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 86)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1086, 8)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(472, 34)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(184, 48)
        Me.PictureBox1.TabIndex = 100
        Me.PictureBox1.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(908, 94)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(167, 12)
        Me.Label17.TabIndex = 101
        Me.Label17.Text = "Sólo conceptos con cálculos especiales"
        '
        'Ren
        '
        Me.Ren.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ren.Format = ""
        Me.Ren.FormatInfo = Nothing
        Me.Ren.HeaderText = "Ren"
        Me.Ren.MappingName = "aPos"
        Me.Ren.NullText = ""
        Me.Ren.ReadOnly = True
        Me.Ren.Width = 30
        '
        'Concepto
        '
        Me.Concepto.Format = ""
        Me.Concepto.FormatInfo = Nothing
        Me.Concepto.HeaderText = "         Descripción del concepto"
        Me.Concepto.MappingName = "aDes"
        Me.Concepto.NullText = ""
        Me.Concepto.ReadOnly = True
        Me.Concepto.Width = 306
        '
        'CveSat
        '
        Me.CveSat.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.CveSat.Format = ""
        Me.CveSat.FormatInfo = Nothing
        Me.CveSat.HeaderText = "Sat"
        Me.CveSat.MappingName = "aSatTipPerDed"
        Me.CveSat.NullText = ""
        Me.CveSat.ReadOnly = True
        Me.CveSat.Width = 30
        '
        'Uni
        '
        Me.Uni.Format = ""
        Me.Uni.FormatInfo = Nothing
        Me.Uni.HeaderText = "Unidad"
        Me.Uni.MappingName = "aDuni"
        Me.Uni.NullText = ""
        Me.Uni.ReadOnly = True
        Me.Uni.Width = 50
        '
        'Sueldo
        '
        Me.Sueldo.Format = ""
        Me.Sueldo.FormatInfo = Nothing
        Me.Sueldo.HeaderText = "Sueldo"
        Me.Sueldo.MappingName = "aDsue"
        Me.Sueldo.NullText = ""
        Me.Sueldo.ReadOnly = True
        Me.Sueldo.Width = 60
        '
        'Hab
        '
        Me.Hab.Format = ""
        Me.Hab.FormatInfo = Nothing
        Me.Hab.HeaderText = "Habilitar"
        Me.Hab.MappingName = "aDhab"
        Me.Hab.NullText = ""
        Me.Hab.ReadOnly = True
        Me.Hab.Width = 102
        '
        'Tipo
        '
        Me.Tipo.Format = ""
        Me.Tipo.FormatInfo = Nothing
        Me.Tipo.HeaderText = "Tipo"
        Me.Tipo.MappingName = "aDtip"
        Me.Tipo.NullText = ""
        Me.Tipo.ReadOnly = True
        Me.Tipo.Width = 55
        '
        'Folio
        '
        Me.Folio.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Folio.Format = ""
        Me.Folio.FormatInfo = Nothing
        Me.Folio.HeaderText = "Fol"
        Me.Folio.MappingName = "aFol"
        Me.Folio.NullText = ""
        Me.Folio.ReadOnly = True
        Me.Folio.Width = 30
        '
        'Status
        '
        Me.Status.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Status.Format = ""
        Me.Status.FormatInfo = Nothing
        Me.Status.HeaderText = "Sta"
        Me.Status.MappingName = "aDmod"
        Me.Status.NullText = ""
        Me.Status.ReadOnly = True
        Me.Status.Width = 30
        '
        'Ptu
        '
        Me.Ptu.Format = ""
        Me.Ptu.FormatInfo = Nothing
        Me.Ptu.HeaderText = "  Ptu"
        Me.Ptu.MappingName = "aDptu"
        Me.Ptu.NullText = ""
        Me.Ptu.ReadOnly = True
        Me.Ptu.Width = 60
        '
        'IngVar
        '
        Me.IngVar.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.IngVar.Format = ""
        Me.IngVar.FormatInfo = Nothing
        Me.IngVar.HeaderText = "Ivar"
        Me.IngVar.MappingName = "aDiv"
        Me.IngVar.NullText = ""
        Me.IngVar.ReadOnly = True
        Me.IngVar.Width = 30
        '
        'Factor
        '
        Me.Factor.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Factor.Format = "##0.0000"
        Me.Factor.FormatInfo = Nothing
        Me.Factor.HeaderText = "Factor  ."
        Me.Factor.MappingName = "aFac"
        Me.Factor.NullText = ""
        Me.Factor.ReadOnly = True
        Me.Factor.Width = 75
        '
        'Opcion
        '
        Me.Opcion.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Opcion.Format = ""
        Me.Opcion.FormatInfo = Nothing
        Me.Opcion.HeaderText = "Opc"
        Me.Opcion.MappingName = "aEspOpc"
        Me.Opcion.NullText = ""
        Me.Opcion.ReadOnly = True
        Me.Opcion.Width = 35
        '
        'TipoSueldo
        '
        Me.TipoSueldo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipoSueldo.Format = ""
        Me.TipoSueldo.FormatInfo = Nothing
        Me.TipoSueldo.HeaderText = "Sue"
        Me.TipoSueldo.NullText = ""
        Me.TipoSueldo.ReadOnly = True
        Me.TipoSueldo.Width = 35
        '
        'Porcentaje
        '
        Me.Porcentaje.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Porcentaje.Format = "#0.00"
        Me.Porcentaje.FormatInfo = Nothing
        Me.Porcentaje.HeaderText = "Porc%  ."
        Me.Porcentaje.MappingName = "aEspPor"
        Me.Porcentaje.NullText = ""
        Me.Porcentaje.ReadOnly = True
        Me.Porcentaje.Width = 50
        '
        'CantFija
        '
        Me.CantFija.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CantFija.Format = "#,##0.00"
        Me.CantFija.FormatInfo = Nothing
        Me.CantFija.HeaderText = "Fijo  ."
        Me.CantFija.MappingName = "aEspFij"
        Me.CantFija.NullText = ""
        Me.CantFija.ReadOnly = True
        Me.CantFija.Width = 72
        '
        'frmNom_AltaConceptos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1102, 668)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmbEspSue)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_AltaConceptos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Alta de Conceptos (Ingresos y Deducciones)"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.nudEspOpc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConCon.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
