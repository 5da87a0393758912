<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_AltaHistorialDig
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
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
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnuConNom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConNom As System.Windows.Forms.MenuItem
    Friend WithEvents Clav As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbOpc As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents StaBajE As DataGridTextBoxColumnNoActiveCell

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaHistorialDig))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.Insertar = New System.Windows.Forms.ToolBarButton()
        Me.Carta = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblReg = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu()
        Me.mnuConNom = New System.Windows.Forms.MenuItem()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdGpo = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.NumE = New DataGridTextBoxColumnNoActiveCell()
        Me.RfcE = New DataGridTextBoxColumnNoActiveCell()
        Me.NomE = New DataGridTextBoxColumnNoActiveCell()
        Me.DepE = New DataGridTextBoxColumnNoActiveCell()
        Me.NomDepE = New DataGridTextBoxColumnNoActiveCell()
        Me.PueE = New DataGridTextBoxColumnNoActiveCell()
        Me.NomPueE = New DataGridTextBoxColumnNoActiveCell()
        Me.ImssE = New DataGridTextBoxColumnNoActiveCell()
        Me.CurpE = New DataGridTextBoxColumnNoActiveCell()
        Me.SueDiaE = New DataGridTextBoxColumnNoActiveCell()
        Me.SueIntE = New DataGridTextBoxColumnNoActiveCell()
        Me.StaBajE = New DataGridTextBoxColumnNoActiveCell()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.NumEmp = New DataGridTextBoxColumnNoActiveCell()
        Me.RfcEmp = New DataGridTextBoxColumnNoActiveCell()
        Me.NomEmp = New DataGridTextBoxColumnNoActiveCell()
        Me.NumDep = New DataGridTextBoxColumnNoActiveCell()
        Me.NomDep = New DataGridTextBoxColumnNoActiveCell()
        Me.NumPue = New DataGridTextBoxColumnNoActiveCell()
        Me.NomPue = New DataGridTextBoxColumnNoActiveCell()
        Me.Imss = New DataGridTextBoxColumnNoActiveCell()
        Me.Curp = New DataGridTextBoxColumnNoActiveCell()
        Me.SueDia = New DataGridTextBoxColumnNoActiveCell()
        Me.SueInt = New DataGridTextBoxColumnNoActiveCell()
        Me.StaBaj = New DataGridTextBoxColumnNoActiveCell()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmbOpc = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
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
        Me.Insertar.Visible = False
        '
        'Carta
        '
        Me.Carta.ImageIndex = 4
        Me.Carta.Name = "Carta"
        Me.Carta.ToolTipText = "Exhibir documento"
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
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(214, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre del empleado")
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
        'cmnuConNom
        '
        Me.cmnuConNom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConNom})
        '
        'mnuConNom
        '
        Me.mnuConNom.Index = 0
        Me.mnuConNom.Text = "&Consultar PreNóminas"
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
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbOpc)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(553, 610)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(197, 48)
        Me.GroupBox3.TabIndex = 143
        Me.GroupBox3.TabStop = False
        '
        'cmbOpc
        '
        Me.cmbOpc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpc.FormattingEnabled = True
        Me.cmbOpc.Items.AddRange(New Object() {"Acta de nacimiento", "Antidoping", "Autorización de uso de imágen", "Carta de no antecedentes penales", "Carta de recomendación", "Comprobante de domicilio", "Comprobante de estudios", "Contrato de confidencialidad", "Contrato laboral", "Croquis de ubicación", "Curp", "Curriculum vitae", "Entrega de uniforme", "Imss", "INE", "Renuncia", "Rfc"})
        Me.cmbOpc.Location = New System.Drawing.Point(8, 24)
        Me.cmbOpc.Name = "cmbOpc"
        Me.cmbOpc.Size = New System.Drawing.Size(183, 21)
        Me.cmbOpc.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(183, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Documento digitalizado"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbTipo)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Location = New System.Drawing.Point(478, 610)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(70, 48)
        Me.GroupBox4.TabIndex = 144
        Me.GroupBox4.TabStop = False
        '
        'frmNom_AltaHistorialDig
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 667)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_AltaHistorialDig"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Catálogo de empleados"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
