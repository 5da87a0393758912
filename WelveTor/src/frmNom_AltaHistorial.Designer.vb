Partial Class frmNom_AltaHistorial
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdGpo As System.Windows.Forms.DataGrid
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescN As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Carta As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents fraFolio As System.Windows.Forms.GroupBox
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    Friend WithEvents Clav As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraTodo As System.Windows.Forms.GroupBox
    Friend WithEvents chkTod As System.Windows.Forms.CheckBox
    Friend WithEvents fra2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents NumEmp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcEmp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomEmp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumDep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomDep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumPue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomPue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueDia As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents StaBaj As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents NumE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DepE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomDepE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PueE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomPueE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImssE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CurpE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueDiaE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueIntE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents StaBajE As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkFil As System.Windows.Forms.CheckBox
    Friend WithEvents fraFil As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fraTipSol As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipSol As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fraMes As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMes As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaHistorial))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Carta = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu
        Me.mnuConNom = New System.Windows.Forms.MenuItem
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkTod = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.chkFil = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbTipSol = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdGpo = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.fraFolio = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraTodo = New System.Windows.Forms.GroupBox
        Me.fra2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.fraFil = New System.Windows.Forms.GroupBox
        Me.fraTipSol = New System.Windows.Forms.GroupBox
        Me.cmbMes = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.fraMes = New System.Windows.Forms.GroupBox
        Me.NumEmp = New DataGridTextBoxColumnNoActiveCell
        Me.RfcEmp = New DataGridTextBoxColumnNoActiveCell
        Me.NomEmp = New DataGridTextBoxColumnNoActiveCell
        Me.NumDep = New DataGridTextBoxColumnNoActiveCell
        Me.NomDep = New DataGridTextBoxColumnNoActiveCell
        Me.NumPue = New DataGridTextBoxColumnNoActiveCell
        Me.NomPue = New DataGridTextBoxColumnNoActiveCell
        Me.Imss = New DataGridTextBoxColumnNoActiveCell
        Me.Curp = New DataGridTextBoxColumnNoActiveCell
        Me.SueDia = New DataGridTextBoxColumnNoActiveCell
        Me.SueInt = New DataGridTextBoxColumnNoActiveCell
        Me.StaBaj = New DataGridTextBoxColumnNoActiveCell
        Me.NumE = New DataGridTextBoxColumnNoActiveCell
        Me.RfcE = New DataGridTextBoxColumnNoActiveCell
        Me.NomE = New DataGridTextBoxColumnNoActiveCell
        Me.DepE = New DataGridTextBoxColumnNoActiveCell
        Me.NomDepE = New DataGridTextBoxColumnNoActiveCell
        Me.PueE = New DataGridTextBoxColumnNoActiveCell
        Me.NomPueE = New DataGridTextBoxColumnNoActiveCell
        Me.ImssE = New DataGridTextBoxColumnNoActiveCell
        Me.CurpE = New DataGridTextBoxColumnNoActiveCell
        Me.SueDiaE = New DataGridTextBoxColumnNoActiveCell
        Me.SueIntE = New DataGridTextBoxColumnNoActiveCell
        Me.StaBajE = New DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFolio.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTodo.SuspendLayout()
        Me.fra2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFil.SuspendLayout()
        Me.fraTipSol.SuspendLayout()
        Me.fraMes.SuspendLayout()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Carta})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(1000, 28)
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
        'Carta
        '
        Me.Carta.ImageIndex = 4
        Me.Carta.Name = "Carta"
        Me.Carta.ToolTipText = "Exhibir empleado seleccionado"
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
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(214, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre del empleado")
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
        Me.ToolTip1.SetToolTip(Me.txtCve, "Folio de PreNómina")
        '
        'cmnuConNom
        '
        Me.cmnuConNom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConNom})
        '
        'mnuConNom
        '
        Me.mnuConNom.Index = 0
        Me.mnuConNom.Text = "&Consultar PreNóminas"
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
        Me.ToolTip1.SetToolTip(Me.Label11, "Folio de PreNómina")
        '
        'chkTod
        '
        Me.chkTod.Location = New System.Drawing.Point(8, 24)
        Me.chkTod.Name = "chkTod"
        Me.chkTod.Size = New System.Drawing.Size(16, 16)
        Me.chkTod.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.chkTod, "Imprime todos los registros")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 124
        Me.Label1.Text = "R"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Imprime todos los registros")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 16)
        Me.Label10.TabIndex = 71
        Me.Label10.Text = "2"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Imprimir 2 recibos por hoja")
        '
        'chk2
        '
        Me.chk2.Location = New System.Drawing.Point(8, 24)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(16, 16)
        Me.chk2.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.chk2, "Imprimir 2 recibos por hoja")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 600)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 15)
        Me.lblReg.TabIndex = 133
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total empleados")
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
        'chkFil
        '
        Me.chkFil.Location = New System.Drawing.Point(8, 24)
        Me.chkFil.Name = "chkFil"
        Me.chkFil.Size = New System.Drawing.Size(16, 16)
        Me.chkFil.TabIndex = 143
        Me.ToolTip1.SetToolTip(Me.chkFil, "Filtrar empleados por prenómina")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 16)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "F"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "empleados por prenómina")
        '
        'cmbTipSol
        '
        Me.cmbTipSol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipSol.FormattingEnabled = True
        Me.cmbTipSol.Items.AddRange(New Object() {"Credencial", "Solicitud de vacaciones"})
        Me.cmbTipSol.Location = New System.Drawing.Point(4, 24)
        Me.cmbTipSol.Name = "cmbTipSol"
        Me.cmbTipSol.Size = New System.Drawing.Size(144, 21)
        Me.cmbTipSol.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.cmbTipSol, "Tipo de solicitud")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 16)
        Me.Label4.TabIndex = 138
        Me.Label4.Text = "Tipo de solicitud"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Tipo de solicitud")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(756, 610)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(232, 48)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(214, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 626)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdGpo)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(980, 566)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdGpo
        '
        Me.grdGpo.CaptionForeColor = System.Drawing.Color.White
        Me.grdGpo.DataMember = ""
        Me.grdGpo.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdGpo.Location = New System.Drawing.Point(8, 8)
        Me.grdGpo.Name = "grdGpo"
        Me.grdGpo.ReadOnly = True
        Me.grdGpo.Size = New System.Drawing.Size(966, 550)
        Me.grdGpo.TabIndex = 57
        Me.grdGpo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdGpo
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.NumE, Me.RfcE, Me.NomE, Me.DepE, Me.NomDepE, Me.PueE, Me.NomPueE, Me.ImssE, Me.CurpE, Me.SueDiaE, Me.SueIntE, Me.StaBajE})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabGpo"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'fraFolio
        '
        Me.fraFolio.Controls.Add(Me.txtCve)
        Me.fraFolio.Controls.Add(Me.Label11)
        Me.fraFolio.Location = New System.Drawing.Point(675, 610)
        Me.fraFolio.Name = "fraFolio"
        Me.fraFolio.Size = New System.Drawing.Size(80, 48)
        Me.fraFolio.TabIndex = 67
        Me.fraFolio.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraTodo
        '
        Me.fraTodo.Controls.Add(Me.chkTod)
        Me.fraTodo.Controls.Add(Me.Label1)
        Me.fraTodo.Location = New System.Drawing.Point(563, 610)
        Me.fraTodo.Name = "fraTodo"
        Me.fraTodo.Size = New System.Drawing.Size(32, 48)
        Me.fraTodo.TabIndex = 123
        Me.fraTodo.TabStop = False
        '
        'fra2
        '
        Me.fra2.Controls.Add(Me.Label10)
        Me.fra2.Controls.Add(Me.chk2)
        Me.fra2.Location = New System.Drawing.Point(525, 610)
        Me.fra2.Name = "fra2"
        Me.fra2.Size = New System.Drawing.Size(32, 48)
        Me.fra2.TabIndex = 131
        Me.fra2.TabStop = False
        Me.fra2.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbTipo)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Location = New System.Drawing.Point(599, 610)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(70, 48)
        Me.GroupBox4.TabIndex = 141
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(96, 605)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(12, 10)
        Me.grdCdx.TabIndex = 142
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.Visible = False
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.NumEmp, Me.RfcEmp, Me.NomEmp, Me.NumDep, Me.NomDep, Me.NumPue, Me.NomPue, Me.Imss, Me.Curp, Me.SueDia, Me.SueInt, Me.StaBaj})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'fraFil
        '
        Me.fraFil.Controls.Add(Me.Label3)
        Me.fraFil.Controls.Add(Me.chkFil)
        Me.fraFil.Location = New System.Drawing.Point(487, 610)
        Me.fraFil.Name = "fraFil"
        Me.fraFil.Size = New System.Drawing.Size(32, 48)
        Me.fraFil.TabIndex = 144
        Me.fraFil.TabStop = False
        Me.fraFil.Visible = False
        '
        'fraTipSol
        '
        Me.fraTipSol.Controls.Add(Me.cmbTipSol)
        Me.fraTipSol.Controls.Add(Me.Label4)
        Me.fraTipSol.Location = New System.Drawing.Point(326, 610)
        Me.fraTipSol.Name = "fraTipSol"
        Me.fraTipSol.Size = New System.Drawing.Size(155, 48)
        Me.fraTipSol.TabIndex = 145
        Me.fraTipSol.TabStop = False
        Me.fraTipSol.Visible = False
        '
        'cmbMes
        '
        Me.cmbMes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMes.FormattingEnabled = True
        Me.cmbMes.Items.AddRange(New Object() {"", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12"})
        Me.cmbMes.Location = New System.Drawing.Point(6, 24)
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Size = New System.Drawing.Size(36, 21)
        Me.cmbMes.TabIndex = 146
        Me.ToolTip1.SetToolTip(Me.cmbMes, "Mes de ingreso")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(6, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 16)
        Me.Label5.TabIndex = 147
        Me.Label5.Text = "Mes"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Tipo de solicitud")
        '
        'fraMes
        '
        Me.fraMes.Controls.Add(Me.cmbMes)
        Me.fraMes.Controls.Add(Me.Label5)
        Me.fraMes.Location = New System.Drawing.Point(272, 610)
        Me.fraMes.Name = "fraMes"
        Me.fraMes.Size = New System.Drawing.Size(48, 48)
        Me.fraMes.TabIndex = 148
        Me.fraMes.TabStop = False
        Me.fraMes.Visible = False
        '
        'NumEmp
        '
        Me.NumEmp.Format = ""
        Me.NumEmp.FormatInfo = Nothing
        Me.NumEmp.HeaderText = "Clave"
        Me.NumEmp.MappingName = "aEmp"
        Me.NumEmp.NullText = ""
        Me.NumEmp.ReadOnly = True
        Me.NumEmp.Width = 50
        '
        'RfcEmp
        '
        Me.RfcEmp.Format = ""
        Me.RfcEmp.FormatInfo = Nothing
        Me.RfcEmp.HeaderText = "   Rfc"
        Me.RfcEmp.MappingName = "aRfc"
        Me.RfcEmp.NullText = ""
        Me.RfcEmp.ReadOnly = True
        Me.RfcEmp.Width = 90
        '
        'NomEmp
        '
        Me.NomEmp.Format = ""
        Me.NomEmp.FormatInfo = Nothing
        Me.NomEmp.HeaderText = "  Nombre del empleado"
        Me.NomEmp.MappingName = "aNemp"
        Me.NomEmp.NullText = ""
        Me.NomEmp.ReadOnly = True
        Me.NomEmp.Width = 250
        '
        'NumDep
        '
        Me.NumDep.Format = ""
        Me.NumDep.FormatInfo = Nothing
        Me.NumDep.HeaderText = "Dep"
        Me.NumDep.MappingName = "aDep"
        Me.NumDep.NullText = ""
        Me.NumDep.ReadOnly = True
        Me.NumDep.Width = 40
        '
        'NomDep
        '
        Me.NomDep.Format = ""
        Me.NomDep.FormatInfo = Nothing
        Me.NomDep.HeaderText = "Departamento"
        Me.NomDep.MappingName = "aDdep"
        Me.NomDep.NullText = ""
        Me.NomDep.ReadOnly = True
        Me.NomDep.Width = 105
        '
        'NumPue
        '
        Me.NumPue.Format = ""
        Me.NumPue.FormatInfo = Nothing
        Me.NumPue.HeaderText = "Pue"
        Me.NumPue.MappingName = "aPue"
        Me.NumPue.NullText = ""
        Me.NumPue.ReadOnly = True
        Me.NumPue.Width = 40
        '
        'NomPue
        '
        Me.NomPue.Format = ""
        Me.NomPue.FormatInfo = Nothing
        Me.NomPue.HeaderText = "Puesto"
        Me.NomPue.MappingName = "aDpue"
        Me.NomPue.NullText = ""
        Me.NomPue.ReadOnly = True
        Me.NomPue.Width = 105
        '
        'Imss
        '
        Me.Imss.Format = ""
        Me.Imss.FormatInfo = Nothing
        Me.Imss.HeaderText = "  Imss"
        Me.Imss.MappingName = "aImss"
        Me.Imss.NullText = ""
        Me.Imss.ReadOnly = True
        Me.Imss.Width = 105
        '
        'Curp
        '
        Me.Curp.Format = ""
        Me.Curp.FormatInfo = Nothing
        Me.Curp.HeaderText = "  Curp"
        Me.Curp.MappingName = "aCurp"
        Me.Curp.NullText = ""
        Me.Curp.ReadOnly = True
        Me.Curp.Width = 105
        '
        'SueDia
        '
        Me.SueDia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueDia.Format = "#,##0.00"
        Me.SueDia.FormatInfo = Nothing
        Me.SueDia.HeaderText = "SueDia"
        Me.SueDia.MappingName = "aSueDia"
        Me.SueDia.NullText = ""
        Me.SueDia.ReadOnly = True
        Me.SueDia.Width = 75
        '
        'SueInt
        '
        Me.SueInt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueInt.Format = "#,##0.00"
        Me.SueInt.FormatInfo = Nothing
        Me.SueInt.HeaderText = "SueInt"
        Me.SueInt.MappingName = "aSueInt"
        Me.SueInt.NullText = ""
        Me.SueInt.ReadOnly = True
        Me.SueInt.Width = 75
        '
        'StaBaj
        '
        Me.StaBaj.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StaBaj.Format = ""
        Me.StaBaj.FormatInfo = Nothing
        Me.StaBaj.HeaderText = "Sta"
        Me.StaBaj.MappingName = "aStaBaj"
        Me.StaBaj.NullText = ""
        Me.StaBaj.ReadOnly = True
        Me.StaBaj.Width = 40
        '
        'NumE
        '
        Me.NumE.Format = ""
        Me.NumE.FormatInfo = Nothing
        Me.NumE.HeaderText = "Clave"
        Me.NumE.MappingName = "aEmp"
        Me.NumE.NullText = ""
        Me.NumE.ReadOnly = True
        Me.NumE.Width = 45
        '
        'RfcE
        '
        Me.RfcE.Format = ""
        Me.RfcE.FormatInfo = Nothing
        Me.RfcE.HeaderText = "          Rfc"
        Me.RfcE.MappingName = "aRfc"
        Me.RfcE.NullText = ""
        Me.RfcE.ReadOnly = True
        Me.RfcE.Width = 105
        '
        'NomE
        '
        Me.NomE.Format = ""
        Me.NomE.FormatInfo = Nothing
        Me.NomE.HeaderText = "   Nombre del empleado"
        Me.NomE.MappingName = "aNemp"
        Me.NomE.NullText = ""
        Me.NomE.ReadOnly = True
        Me.NomE.Width = 250
        '
        'DepE
        '
        Me.DepE.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DepE.Format = ""
        Me.DepE.FormatInfo = Nothing
        Me.DepE.HeaderText = "Dep"
        Me.DepE.MappingName = "aDep"
        Me.DepE.NullText = ""
        Me.DepE.ReadOnly = True
        Me.DepE.Width = 40
        '
        'NomDepE
        '
        Me.NomDepE.Format = ""
        Me.NomDepE.FormatInfo = Nothing
        Me.NomDepE.HeaderText = "Departamento"
        Me.NomDepE.MappingName = "aDdep"
        Me.NomDepE.NullText = ""
        Me.NomDepE.ReadOnly = True
        Me.NomDepE.Width = 180
        '
        'PueE
        '
        Me.PueE.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.PueE.Format = ""
        Me.PueE.FormatInfo = Nothing
        Me.PueE.HeaderText = "Pue"
        Me.PueE.MappingName = "aPue"
        Me.PueE.NullText = ""
        Me.PueE.ReadOnly = True
        Me.PueE.Width = 40
        '
        'NomPueE
        '
        Me.NomPueE.Format = ""
        Me.NomPueE.FormatInfo = Nothing
        Me.NomPueE.HeaderText = "    Puesto"
        Me.NomPueE.MappingName = "aDpue"
        Me.NomPueE.NullText = ""
        Me.NomPueE.ReadOnly = True
        Me.NomPueE.Width = 210
        '
        'ImssE
        '
        Me.ImssE.Format = ""
        Me.ImssE.FormatInfo = Nothing
        Me.ImssE.HeaderText = "     Imss"
        Me.ImssE.MappingName = "aImss"
        Me.ImssE.NullText = ""
        Me.ImssE.ReadOnly = True
        Me.ImssE.Width = 90
        '
        'CurpE
        '
        Me.CurpE.Format = ""
        Me.CurpE.FormatInfo = Nothing
        Me.CurpE.HeaderText = "         Curp"
        Me.CurpE.MappingName = "aCurp"
        Me.CurpE.NullText = ""
        Me.CurpE.ReadOnly = True
        Me.CurpE.Width = 150
        '
        'SueDiaE
        '
        Me.SueDiaE.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueDiaE.Format = "#,##0.00"
        Me.SueDiaE.FormatInfo = Nothing
        Me.SueDiaE.HeaderText = "SueDia  ."
        Me.SueDiaE.MappingName = "aSueDia"
        Me.SueDiaE.NullText = ""
        Me.SueDiaE.ReadOnly = True
        Me.SueDiaE.Width = 75
        '
        'SueIntE
        '
        Me.SueIntE.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SueIntE.Format = "#,##0.00"
        Me.SueIntE.FormatInfo = Nothing
        Me.SueIntE.HeaderText = "SueInt  ."
        Me.SueIntE.MappingName = "aSueInt"
        Me.SueIntE.NullText = ""
        Me.SueIntE.ReadOnly = True
        Me.SueIntE.Width = 75
        '
        'StaBajE
        '
        Me.StaBajE.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.StaBajE.Format = ""
        Me.StaBajE.FormatInfo = Nothing
        Me.StaBajE.HeaderText = "Sta"
        Me.StaBajE.MappingName = "aBaj"
        Me.StaBajE.NullText = ""
        Me.StaBajE.ReadOnly = True
        Me.StaBajE.Width = 35
        '
        'frmNom_AltaHistorial
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 667)
        Me.Controls.Add(Me.fraMes)
        Me.Controls.Add(Me.fraTipSol)
        Me.Controls.Add(Me.fraFil)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.fra2)
        Me.Controls.Add(Me.fraFolio)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraTodo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_AltaHistorial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Historial de empleados"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFolio.ResumeLayout(False)
        Me.fraFolio.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTodo.ResumeLayout(False)
        Me.fra2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFil.ResumeLayout(False)
        Me.fraTipSol.ResumeLayout(False)
        Me.fraMes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
