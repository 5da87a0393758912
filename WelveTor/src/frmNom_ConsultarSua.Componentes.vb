Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports System.Drawing.Printing
Partial Public Class frmNom_ConsultarSua
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarSua))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.Exhibir = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.Generar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.txtPue = New System.Windows.Forms.TextBox
        Me.cmnuPue = New System.Windows.Forms.ContextMenu
        Me.mnuConPue = New System.Windows.Forms.MenuItem
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDep = New System.Windows.Forms.TextBox
        Me.cmnuDep = New System.Windows.Forms.ContextMenu
        Me.mnuConDep = New System.Windows.Forms.MenuItem
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCla = New System.Windows.Forms.TextBox
        Me.cmnuCla = New System.Windows.Forms.ContextMenu
        Me.mnuConCla = New System.Windows.Forms.MenuItem
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuConGpo = New System.Windows.Forms.MenuItem
        Me.Label7 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbBim = New System.Windows.Forms.ComboBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtpFecMod = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtArch = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtArch2 = New System.Windows.Forms.TextBox
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu
        Me.mnuConNom = New System.Windows.Forms.MenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdEmp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Num = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.ClaveN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.NombreN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Ims1 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Ims2 = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.CurpN = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.SuelInt = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.FecMod = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.TipTra = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.TipSal = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Jor = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.fraBim = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdAbm = New System.Windows.Forms.DataGrid
        Me.fraMov = New System.Windows.Forms.GroupBox
        Me.chkMov = New System.Windows.Forms.CheckBox
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.fraFec.SuspendLayout()
        Me.fraBim.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdAbm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMov.SuspendLayout()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.Exhibir, Me.ToolBarButton6, Me.Generar, Me.ToolBarButton7, Me.ToolBarButton8})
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
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Exhibir
        '
        Me.Exhibir.ImageIndex = 6
        Me.Exhibir.Name = "Exhibir"
        Me.Exhibir.ToolTipText = "Exhibir archivo a enviar a IMSS"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Generar
        '
        Me.Generar.ImageIndex = 5
        Me.Generar.Name = "Generar"
        Me.Generar.ToolTipText = "Portal del Imss"
        '
        'ToolBarButton7
        '
        Me.ToolBarButton7.Name = "ToolBarButton7"
        Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 7
        Me.ToolBarButton8.Name = "ToolBarButton8"
        Me.ToolBarButton8.ToolTipText = "Historial de movimientos"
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
        Me.imlToolBar.Images.SetKeyName(5, "Imss.png")
        Me.imlToolBar.Images.SetKeyName(6, "Mapif2l.ico")
        Me.imlToolBar.Images.SetKeyName(7, "application2.gif")
        Me.imlToolBar.Images.SetKeyName(8, "ATLDLG.ico")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(118, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre")
        '
        'txtPue
        '
        Me.txtPue.ContextMenu = Me.cmnuPue
        Me.txtPue.Location = New System.Drawing.Point(56, 24)
        Me.txtPue.MaxLength = 3
        Me.txtPue.Name = "txtPue"
        Me.txtPue.Size = New System.Drawing.Size(24, 20)
        Me.txtPue.TabIndex = 2
        Me.txtPue.Text = "999"
        Me.txtPue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPue, "Puesto. Clic derecho para consultar.")
        '
        'cmnuPue
        '
        Me.cmnuPue.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPue})
        '
        'mnuConPue
        '
        Me.mnuConPue.Index = 0
        Me.mnuConPue.Text = "&Consultar puestos"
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
        Me.txtDep.ContextMenu = Me.cmnuDep
        Me.txtDep.Location = New System.Drawing.Point(32, 24)
        Me.txtDep.MaxLength = 3
        Me.txtDep.Name = "txtDep"
        Me.txtDep.Size = New System.Drawing.Size(24, 20)
        Me.txtDep.TabIndex = 1
        Me.txtDep.Text = "999"
        Me.txtDep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDep, "Departamento. Clic derecho para consultar.")
        '
        'cmnuDep
        '
        Me.cmnuDep.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConDep})
        '
        'mnuConDep
        '
        Me.mnuConDep.Index = 0
        Me.mnuConDep.Text = "&Consultar departamentos"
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
        Me.txtCla.ContextMenu = Me.cmnuCla
        Me.txtCla.Location = New System.Drawing.Point(8, 24)
        Me.txtCla.MaxLength = 3
        Me.txtCla.Name = "txtCla"
        Me.txtCla.Size = New System.Drawing.Size(24, 20)
        Me.txtCla.TabIndex = 0
        Me.txtCla.Text = "999"
        Me.txtCla.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCla, "Clasificación.  Clic derecho para consultar.")
        '
        'cmnuCla
        '
        Me.cmnuCla.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCla})
        '
        'mnuConCla
        '
        Me.mnuConCla.Index = 0
        Me.mnuConCla.Text = "&Consultar clasificaciones"
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(80, 24)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(24, 20)
        Me.txtGpo.TabIndex = 3
        Me.txtGpo.Text = "999"
        Me.txtGpo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Grupo. Clic derecho para consultar.")
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConGpo})
        '
        'mnuConGpo
        '
        Me.mnuConGpo.Index = 0
        Me.mnuConGpo.Text = "&Consultar grupos"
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
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(958, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 114
        Me.Label5.Text = "Bim"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Bimestre")
        '
        'cmbBim
        '
        Me.cmbBim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBim.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.cmbBim.Location = New System.Drawing.Point(8, 24)
        Me.cmbBim.Name = "cmbBim"
        Me.cmbBim.Size = New System.Drawing.Size(32, 21)
        Me.cmbBim.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbBim, "Bimestre")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 599)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 126
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de empleados")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(40, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 16)
        Me.Label13.TabIndex = 120
        Me.Label13.Text = "Fecha Modif"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Fecha de modificación de salario")
        '
        'dtpFecMod
        '
        Me.dtpFecMod.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecMod.Location = New System.Drawing.Point(40, 25)
        Me.dtpFecMod.Name = "dtpFecMod"
        Me.dtpFecMod.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecMod.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.dtpFecMod, "Fecha de modificación de salario")
        Me.dtpFecMod.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Archivo  altas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Nombre de archivo para IMSS")
        '
        'txtArch
        '
        Me.txtArch.Location = New System.Drawing.Point(8, 24)
        Me.txtArch.MaxLength = 60
        Me.txtArch.Name = "txtArch"
        Me.txtArch.Size = New System.Drawing.Size(101, 20)
        Me.txtArch.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtArch, "Nombre de archivo para IMSS altas")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Archivo movs"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Nombre de archivo para IMSS movimientos")
        '
        'txtArch2
        '
        Me.txtArch2.Location = New System.Drawing.Point(8, 24)
        Me.txtArch2.MaxLength = 60
        Me.txtArch2.Name = "txtArch2"
        Me.txtArch2.Size = New System.Drawing.Size(101, 20)
        Me.txtArch2.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtArch2, "Nombre de archivo para IMSS movimientos")
        '
        'cmnuConNom
        '
        Me.cmnuConNom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConNom})
        '
        'mnuConNom
        '
        Me.mnuConNom.Index = 0
        Me.mnuConNom.Text = "&Consultar Nóminas"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(813, 596)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(138, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 615)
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
        Me.GroupBox1.Size = New System.Drawing.Size(944, 561)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.CaptionForeColor = System.Drawing.Color.White
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(8, 16)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(928, 535)
        Me.grdEmp.TabIndex = 57
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Num, Me.ClaveN, Me.NombreN, Me.Ims1, Me.Ims2, Me.CurpN, Me.SuelInt, Me.FecMod, Me.TipTra, Me.TipSal, Me.Jor})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabEmp"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Num
        '
        Me.Num.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Num.Format = "###0"
        Me.Num.FormatInfo = Nothing
        Me.Num.HeaderText = "Sec  ."
        Me.Num.MappingName = "aNum"
        Me.Num.NullText = ""
        Me.Num.ReadOnly = True
        Me.Num.Width = 40
        '
        'ClaveN
        '
        Me.ClaveN.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.ClaveN.Format = ""
        Me.ClaveN.FormatInfo = Nothing
        Me.ClaveN.HeaderText = "Clave"
        Me.ClaveN.MappingName = "aEmp"
        Me.ClaveN.NullText = ""
        Me.ClaveN.ReadOnly = True
        Me.ClaveN.Width = 40
        '
        'NombreN
        '
        Me.NombreN.Format = ""
        Me.NombreN.FormatInfo = Nothing
        Me.NombreN.HeaderText = "           Nombre del empleado"
        Me.NombreN.MappingName = "aNomC"
        Me.NombreN.NullText = ""
        Me.NombreN.ReadOnly = True
        Me.NombreN.Width = 252
        '
        'Ims1
        '
        Me.Ims1.Format = ""
        Me.Ims1.FormatInfo = Nothing
        Me.Ims1.HeaderText = "     Imss"
        Me.Ims1.MappingName = "aIms1"
        Me.Ims1.NullText = ""
        Me.Ims1.ReadOnly = True
        Me.Ims1.Width = 70
        '
        'Ims2
        '
        Me.Ims2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ims2.Format = ""
        Me.Ims2.FormatInfo = Nothing
        Me.Ims2.HeaderText = "Dv"
        Me.Ims2.MappingName = "aIms2"
        Me.Ims2.NullText = ""
        Me.Ims2.ReadOnly = True
        Me.Ims2.Width = 30
        '
        'CurpN
        '
        Me.CurpN.Format = ""
        Me.CurpN.FormatInfo = Nothing
        Me.CurpN.HeaderText = "           Curp"
        Me.CurpN.MappingName = "aCur"
        Me.CurpN.NullText = ""
        Me.CurpN.ReadOnly = True
        Me.CurpN.Width = 145
        '
        'SuelInt
        '
        Me.SuelInt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SuelInt.Format = "#,##0.00"
        Me.SuelInt.FormatInfo = Nothing
        Me.SuelInt.HeaderText = "Sueldo Integrado  ."
        Me.SuelInt.MappingName = "aSueInt"
        Me.SuelInt.NullText = ""
        Me.SuelInt.ReadOnly = True
        Me.SuelInt.Width = 105
        '
        'FecMod
        '
        Me.FecMod.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.FecMod.Format = ""
        Me.FecMod.FormatInfo = Nothing
        Me.FecMod.HeaderText = "Fec Modif"
        Me.FecMod.MappingName = "aFecMod"
        Me.FecMod.NullText = ""
        Me.FecMod.ReadOnly = True
        Me.FecMod.Width = 70
        '
        'TipTra
        '
        Me.TipTra.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipTra.Format = ""
        Me.TipTra.FormatInfo = Nothing
        Me.TipTra.HeaderText = "Tra"
        Me.TipTra.MappingName = "aPlaEve"
        Me.TipTra.NullText = ""
        Me.TipTra.ReadOnly = True
        Me.TipTra.Width = 40
        '
        'TipSal
        '
        Me.TipSal.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.TipSal.Format = ""
        Me.TipSal.FormatInfo = Nothing
        Me.TipSal.HeaderText = "Sal"
        Me.TipSal.MappingName = "aClaIms"
        Me.TipSal.NullText = ""
        Me.TipSal.ReadOnly = True
        Me.TipSal.Width = 40
        '
        'Jor
        '
        Me.Jor.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Jor.Format = ""
        Me.Jor.FormatInfo = Nothing
        Me.Jor.HeaderText = "Jor"
        Me.Jor.MappingName = "aJor"
        Me.Jor.NullText = ""
        Me.Jor.ReadOnly = True
        Me.Jor.Width = 40
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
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
        Me.GroupBox4.Location = New System.Drawing.Point(691, 596)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 48)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label12)
        Me.fraFec.Location = New System.Drawing.Point(496, 596)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 1
        Me.fraFec.TabStop = False
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(96, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = "A fecha"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraBim
        '
        Me.fraBim.Controls.Add(Me.Label13)
        Me.fraBim.Controls.Add(Me.dtpFecMod)
        Me.fraBim.Controls.Add(Me.Label5)
        Me.fraBim.Controls.Add(Me.cmbBim)
        Me.fraBim.Location = New System.Drawing.Point(355, 596)
        Me.fraBim.Name = "fraBim"
        Me.fraBim.Size = New System.Drawing.Size(138, 48)
        Me.fraBim.TabIndex = 125
        Me.fraBim.TabStop = False
        Me.fraBim.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtArch)
        Me.GroupBox3.Location = New System.Drawing.Point(107, 596)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(122, 48)
        Me.GroupBox3.TabIndex = 127
        Me.GroupBox3.TabStop = False
        '
        'grdAbm
        '
        Me.grdAbm.DataMember = ""
        Me.grdAbm.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdAbm.Location = New System.Drawing.Point(62, 596)
        Me.grdAbm.Name = "grdAbm"
        Me.grdAbm.Size = New System.Drawing.Size(20, 13)
        Me.grdAbm.TabIndex = 128
        Me.grdAbm.Visible = False
        '
        'fraMov
        '
        Me.fraMov.Controls.Add(Me.Label3)
        Me.fraMov.Controls.Add(Me.txtArch2)
        Me.fraMov.Location = New System.Drawing.Point(231, 596)
        Me.fraMov.Name = "fraMov"
        Me.fraMov.Size = New System.Drawing.Size(122, 48)
        Me.fraMov.TabIndex = 129
        Me.fraMov.TabStop = False
        Me.fraMov.Visible = False
        '
        'chkMov
        '
        Me.chkMov.AutoSize = True
        Me.chkMov.Location = New System.Drawing.Point(115, 646)
        Me.chkMov.Name = "chkMov"
        Me.chkMov.Size = New System.Drawing.Size(138, 17)
        Me.chkMov.TabIndex = 130
        Me.chkMov.Text = "Archivo de movimientos"
        Me.chkMov.UseVisualStyleBackColor = True
        '
        'frmNom_ConsultarSua
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.chkMov)
        Me.Controls.Add(Me.fraMov)
        Me.Controls.Add(Me.grdAbm)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.fraBim)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarSua"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Consultar Modificación de Salarios"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.fraFec.ResumeLayout(False)
        Me.fraBim.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.grdAbm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMov.ResumeLayout(False)
        Me.fraMov.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
