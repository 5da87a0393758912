<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_ConsultarDecAnual
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Clave As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaveD As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Rfc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dom As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Int As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Col As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imagen As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Telefono As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Email As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imss As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Curp As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Puesto As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Depto As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Grupo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecNac As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CiuEdoNac As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanco As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Trabajo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Planta As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tipo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Turno As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Empleado As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ClaIms As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sexo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents EdoCiv As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidBase As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents BaseSue As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SuePer As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SueInt As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecIng As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Baja As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecBaj As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecModif As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombD As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Edad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Antiguedad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtArch As System.Windows.Forms.TextBox
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents CrearArch As System.Windows.Forms.ToolBarButton
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Consultar As System.Windows.Forms.ToolBarButton
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarDecAnual))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.CrearArch = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.Consultar = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtArch = New System.Windows.Forms.TextBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.grdEmp = New System.Windows.Forms.DataGrid
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.CrearArch, Me.ToolBarButton6, Me.Consultar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(302, 28)
        Me.tbaPrincipal.TabIndex = 64
        '
        'CrearArch
        '
        Me.CrearArch.ImageIndex = 4
        Me.CrearArch.Name = "CrearArch"
        Me.CrearArch.ToolTipText = "Crear archivo para Declaración Anual"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Consultar
        '
        Me.Consultar.ImageIndex = 6
        Me.Consultar.Name = "Consultar"
        Me.Consultar.ToolTipText = "Consultar archivo "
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
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(48, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 126
        Me.Label10.Text = "Fecha"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Fecha de Nómina")
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(48, 40)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de Nómina")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(168, 120)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 117
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(224, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 20)
        Me.Label12.TabIndex = 70
        Me.Label12.Text = ".txt"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Extension")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(136, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Nombre del archivo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Nombre del archivo transferencia al banco")
        '
        'txtArch
        '
        Me.txtArch.Location = New System.Drawing.Point(136, 40)
        Me.txtArch.MaxLength = 30
        Me.txtArch.Name = "txtArch"
        Me.txtArch.Size = New System.Drawing.Size(88, 20)
        Me.txtArch.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtArch, "Nombre del archivo transferencia al banco")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 140)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(302, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 150
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 112)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.dtpFec)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.txtArch)
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(288, 80)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.CaptionText = "Empleados  en  PreNómina"
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(120, 112)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(24, 24)
        Me.grdEmp.TabIndex = 151
        Me.grdEmp.Visible = False
        '
        'frmNom_ConsultarDecAnual
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(302, 156)
        Me.Controls.Add(Me.grdEmp)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarDecAnual"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Declaración Anual"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
