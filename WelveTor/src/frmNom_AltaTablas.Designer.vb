<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_AltaTablas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoX As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents InsumoY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantidadY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadY As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtRen As System.Windows.Forms.TextBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents cmbTab As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSub As System.Windows.Forms.Label
    Friend WithEvents txtFij As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtLimSup As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtLimInf As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Ren As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents LimInf As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents LimSup As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fij As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Porc As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Importar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Exportar As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtPorc As System.Windows.Forms.TextBox

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaTablas))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtRen = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbTab = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSub = New System.Windows.Forms.Label
        Me.txtFij = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtLimSup = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtLimInf = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtPorc = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Importar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Exportar = New System.Windows.Forms.ToolBarButton
        Me.Ren = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.LimInf = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.LimSup = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Fij = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Porc = New WelveTor.DataGridTextBoxColumnNoActiveCell
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton8, Me.ToolBarButton9, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Imprimir, Me.ToolBarButton1, Me.Importar, Me.ToolBarButton2, Me.Exportar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(486, 28)
        Me.tbaPrincipal.TabIndex = 31
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.ImageIndex = 20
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
        Me.Grabar.ToolTipText = "Grabar Tabla de Ispt"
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
        Me.Imprimir.ToolTipText = "Imprimir Tabla de Ispt"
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
        Me.imlToolBar.Images.SetKeyName(15, "Flecha.png")
        Me.imlToolBar.Images.SetKeyName(16, "FlechaIzq.png")
        Me.imlToolBar.Images.SetKeyName(17, "Exportar.png")
        Me.imlToolBar.Images.SetKeyName(18, "Importar1.png")
        Me.imlToolBar.Images.SetKeyName(19, "Importar.png")
        Me.imlToolBar.Images.SetKeyName(20, "Exportar1.png")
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
        Me.Label9.Size = New System.Drawing.Size(26, 16)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "No"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Renglón")
        '
        'txtRen
        '
        Me.txtRen.Location = New System.Drawing.Point(8, 24)
        Me.txtRen.MaxLength = 2
        Me.txtRen.Name = "txtRen"
        Me.txtRen.Size = New System.Drawing.Size(26, 20)
        Me.txtRen.TabIndex = 0
        Me.txtRen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtRen, "Renglón")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(232, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 98
        Me.Label17.Text = "Cuota Fija"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Cuota Fija")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(456, 128)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Tabla  de  Ispt"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(456, 429)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Ren, Me.LimInf, Me.LimSup, Me.Fij, Me.Porc})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(440, 625)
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
        Me.lblNomMes.Location = New System.Drawing.Point(176, 633)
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
        Me.Label2.Text = "Tabla de Ispt"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Grupo de insumos")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 452)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Agrupaciones")
        '
        'cmbTab
        '
        Me.cmbTab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTab.Items.AddRange(New Object() {"Ispt Semanal", "Ispt Decenal", "Ispt Quincenal", "Ispt Mensual", "Ispt Anual"})
        Me.cmbTab.Location = New System.Drawing.Point(80, 16)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(96, 21)
        Me.cmbTab.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTab, "Tabla de Ispt")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(40, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "Limite Inferior"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Limite Inferior")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(136, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "Limite Superior"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Limite Superior")
        '
        'txtSub
        '
        Me.txtSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSub.Location = New System.Drawing.Point(328, 8)
        Me.txtSub.Name = "txtSub"
        Me.txtSub.Size = New System.Drawing.Size(72, 16)
        Me.txtSub.TabIndex = 106
        Me.txtSub.Text = "Porcentaje"
        Me.txtSub.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.txtSub, "Porciento para aplicarse sobre el excedente del limite inferior")
        '
        'txtFij
        '
        Me.txtFij.Location = New System.Drawing.Point(232, 24)
        Me.txtFij.Name = "txtFij"
        Me.txtFij.Size = New System.Drawing.Size(88, 20)
        Me.txtFij.TabIndex = 3
        Me.txtFij.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFij, "Cuota fija")
        '
        'txtLimSup
        '
        Me.txtLimSup.Location = New System.Drawing.Point(136, 24)
        Me.txtLimSup.Name = "txtLimSup"
        Me.txtLimSup.Size = New System.Drawing.Size(88, 20)
        Me.txtLimSup.TabIndex = 2
        Me.txtLimSup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLimSup, "Limite superior")
        '
        'txtLimInf
        '
        Me.txtLimInf.Location = New System.Drawing.Point(40, 24)
        Me.txtLimInf.Name = "txtLimInf"
        Me.txtLimInf.Size = New System.Drawing.Size(88, 20)
        Me.txtLimInf.TabIndex = 1
        Me.txtLimInf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtLimInf, "Limite inferior")
        '
        'txtPorc
        '
        Me.txtPorc.Location = New System.Drawing.Point(328, 24)
        Me.txtPorc.Name = "txtPorc"
        Me.txtPorc.Size = New System.Drawing.Size(72, 20)
        Me.txtPorc.TabIndex = 5
        Me.txtPorc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPorc, "Porciento para aplicarse sobre el excedente del limite inferior")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbTab)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 625)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 33
        Me.PicLogo.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtPorc)
        Me.GroupBox9.Controls.Add(Me.txtFij)
        Me.GroupBox9.Controls.Add(Me.txtLimSup)
        Me.GroupBox9.Controls.Add(Me.txtLimInf)
        Me.GroupBox9.Controls.Add(Me.txtSub)
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtRen)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Location = New System.Drawing.Point(40, 104)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(408, 48)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(496, 8)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(240, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(208, 40)
        Me.PictureBox1.TabIndex = 100
        Me.PictureBox1.TabStop = False
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Importar
        '
        Me.Importar.ImageIndex = 16
        Me.Importar.Name = "Importar"
        Me.Importar.ToolTipText = "Importar tabla de ISPT"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Exportar
        '
        Me.Exportar.ImageIndex = 15
        Me.Exportar.Name = "Exportar"
        Me.Exportar.ToolTipText = "Exportar tabla de ISPT"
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
        'LimInf
        '
        Me.LimInf.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.LimInf.Format = "#,##0.00"
        Me.LimInf.FormatInfo = Nothing
        Me.LimInf.HeaderText = "Limite Inferior  ."
        Me.LimInf.MappingName = "aInf"
        Me.LimInf.NullText = ""
        Me.LimInf.ReadOnly = True
        Me.LimInf.Width = 95
        '
        'LimSup
        '
        Me.LimSup.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.LimSup.Format = "#,##0.00"
        Me.LimSup.FormatInfo = Nothing
        Me.LimSup.HeaderText = "Limite Superior  ."
        Me.LimSup.MappingName = "aSup"
        Me.LimSup.NullText = ""
        Me.LimSup.ReadOnly = True
        Me.LimSup.Width = 95
        '
        'Fij
        '
        Me.Fij.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Fij.Format = "#,##0.00"
        Me.Fij.FormatInfo = Nothing
        Me.Fij.HeaderText = "Cuota Fija  ."
        Me.Fij.MappingName = "aFij"
        Me.Fij.NullText = ""
        Me.Fij.ReadOnly = True
        Me.Fij.Width = 95
        '
        'Porc
        '
        Me.Porc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Porc.Format = "#,##0.00"
        Me.Porc.FormatInfo = Nothing
        Me.Porc.HeaderText = "Porcentaje  ."
        Me.Porc.MappingName = "aPor"
        Me.Porc.NullText = ""
        Me.Porc.ReadOnly = True
        Me.Porc.Width = 85
        '
        'frmNom_AltaTablas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(486, 668)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_AltaTablas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Alta de Tablas de Ispt"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
