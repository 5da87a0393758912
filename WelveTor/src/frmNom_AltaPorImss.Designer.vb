<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_AltaPorImss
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaPorImss))
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.cmnuDep = New System.Windows.Forms.ContextMenu
        Me.mnuConDep = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtToSa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtToIn = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtToEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtToIv = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtReGo = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtRePa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtReEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCvGo = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtCvPa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtCvEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtGuGo = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtGuPa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtGuEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtIvGo = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtIvPa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtIvEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtEmPeGo = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmPeEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmPePa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmDiGo = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmDiEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmM3Go = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmM3Em = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmDiPa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmM3Pa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmH3Go = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmH3Em = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtEmH3Pa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRtGo = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtRtPa = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtRtEm = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 13
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Name = "ToolBarButton13"
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 408)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(8, 336)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(464, 8)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.txtToSa)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.txtToIn)
        Me.GroupBox6.Controls.Add(Me.txtToEm)
        Me.GroupBox6.Controls.Add(Me.txtToIv)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 344)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(464, 56)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(376, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 57
        Me.Label18.Text = "Sar"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label18, "Tope Sar")
        '
        'txtToSa
        '
        Me.txtToSa.Location = New System.Drawing.Point(376, 24)
        Me.txtToSa.MaxLength = 7
        Me.txtToSa.Name = "txtToSa"
        Me.txtToSa.Size = New System.Drawing.Size(80, 20)
        Me.txtToSa.TabIndex = 3
        Me.txtToSa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtToSa, "Tope Sar")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(288, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "Infonavit"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Tope Infonavit")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(200, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 54
        Me.Label16.Text = "Inv y Vejez"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Tope Invalidez y Vejez")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(112, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "Enf y Mat"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Tope Enfermedad y Maternidad")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 16)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "TOPES"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label14, "Topes en número de salarios minimos")
        '
        'txtToIn
        '
        Me.txtToIn.Location = New System.Drawing.Point(288, 24)
        Me.txtToIn.MaxLength = 7
        Me.txtToIn.Name = "txtToIn"
        Me.txtToIn.Size = New System.Drawing.Size(80, 20)
        Me.txtToIn.TabIndex = 2
        Me.txtToIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtToIn, "Tope Infonavit")
        '
        'txtToEm
        '
        Me.txtToEm.Location = New System.Drawing.Point(112, 24)
        Me.txtToEm.MaxLength = 7
        Me.txtToEm.Name = "txtToEm"
        Me.txtToEm.Size = New System.Drawing.Size(80, 20)
        Me.txtToEm.TabIndex = 0
        Me.txtToEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtToEm, "Tope Enfermedad y Maternidad")
        '
        'txtToIv
        '
        Me.txtToIv.Location = New System.Drawing.Point(200, 24)
        Me.txtToIv.MaxLength = 7
        Me.txtToIv.Name = "txtToIv"
        Me.txtToIv.Size = New System.Drawing.Size(80, 20)
        Me.txtToIv.TabIndex = 1
        Me.txtToIv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtToIv, "Tope Invalidez y Vejez")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtReGo)
        Me.GroupBox2.Controls.Add(Me.txtRePa)
        Me.GroupBox2.Controls.Add(Me.txtReEm)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtCvGo)
        Me.GroupBox2.Controls.Add(Me.txtCvPa)
        Me.GroupBox2.Controls.Add(Me.txtCvEm)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtGuGo)
        Me.GroupBox2.Controls.Add(Me.txtGuPa)
        Me.GroupBox2.Controls.Add(Me.txtGuEm)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtIvGo)
        Me.GroupBox2.Controls.Add(Me.txtIvPa)
        Me.GroupBox2.Controls.Add(Me.txtIvEm)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(464, 120)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(8, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 20)
        Me.Label13.TabIndex = 61
        Me.Label13.Text = "RETIRO"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label13, "Retiro")
        '
        'txtReGo
        '
        Me.txtReGo.Location = New System.Drawing.Point(376, 88)
        Me.txtReGo.MaxLength = 7
        Me.txtReGo.Name = "txtReGo"
        Me.txtReGo.Size = New System.Drawing.Size(80, 20)
        Me.txtReGo.TabIndex = 11
        Me.txtReGo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtReGo, "Retiro Gobierno")
        '
        'txtRePa
        '
        Me.txtRePa.Location = New System.Drawing.Point(200, 88)
        Me.txtRePa.MaxLength = 7
        Me.txtRePa.Name = "txtRePa"
        Me.txtRePa.Size = New System.Drawing.Size(80, 20)
        Me.txtRePa.TabIndex = 9
        Me.txtRePa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRePa, "Retiro Patron")
        '
        'txtReEm
        '
        Me.txtReEm.Location = New System.Drawing.Point(288, 88)
        Me.txtReEm.MaxLength = 7
        Me.txtReEm.Name = "txtReEm"
        Me.txtReEm.Size = New System.Drawing.Size(80, 20)
        Me.txtReEm.TabIndex = 10
        Me.txtReEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtReEm, "Retiro Empleado")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Location = New System.Drawing.Point(8, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(128, 20)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "CESANTIA Y VEJEZ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Cesantia y Vejez")
        '
        'txtCvGo
        '
        Me.txtCvGo.Location = New System.Drawing.Point(376, 64)
        Me.txtCvGo.MaxLength = 7
        Me.txtCvGo.Name = "txtCvGo"
        Me.txtCvGo.Size = New System.Drawing.Size(80, 20)
        Me.txtCvGo.TabIndex = 8
        Me.txtCvGo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCvGo, "Cesantia y Vejez Gobierno")
        '
        'txtCvPa
        '
        Me.txtCvPa.Location = New System.Drawing.Point(200, 64)
        Me.txtCvPa.MaxLength = 7
        Me.txtCvPa.Name = "txtCvPa"
        Me.txtCvPa.Size = New System.Drawing.Size(80, 20)
        Me.txtCvPa.TabIndex = 6
        Me.txtCvPa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCvPa, "Cesantia y Vejez Patron")
        '
        'txtCvEm
        '
        Me.txtCvEm.Location = New System.Drawing.Point(288, 64)
        Me.txtCvEm.MaxLength = 7
        Me.txtCvEm.Name = "txtCvEm"
        Me.txtCvEm.Size = New System.Drawing.Size(80, 20)
        Me.txtCvEm.TabIndex = 7
        Me.txtCvEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCvEm, "Cesantia y Vejez Empleado")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Location = New System.Drawing.Point(8, 42)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 20)
        Me.Label11.TabIndex = 53
        Me.Label11.Text = "GUARDERIAS"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Guarderias")
        '
        'txtGuGo
        '
        Me.txtGuGo.Location = New System.Drawing.Point(376, 42)
        Me.txtGuGo.MaxLength = 7
        Me.txtGuGo.Name = "txtGuGo"
        Me.txtGuGo.Size = New System.Drawing.Size(80, 20)
        Me.txtGuGo.TabIndex = 5
        Me.txtGuGo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtGuGo, "Guarderias Gobierno")
        '
        'txtGuPa
        '
        Me.txtGuPa.Location = New System.Drawing.Point(200, 42)
        Me.txtGuPa.MaxLength = 7
        Me.txtGuPa.Name = "txtGuPa"
        Me.txtGuPa.Size = New System.Drawing.Size(80, 20)
        Me.txtGuPa.TabIndex = 3
        Me.txtGuPa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtGuPa, "Guarderias Patron")
        '
        'txtGuEm
        '
        Me.txtGuEm.Location = New System.Drawing.Point(288, 42)
        Me.txtGuEm.MaxLength = 7
        Me.txtGuEm.Name = "txtGuEm"
        Me.txtGuEm.Size = New System.Drawing.Size(80, 20)
        Me.txtGuEm.TabIndex = 4
        Me.txtGuEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtGuEm, "Guarderias Empleado")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 20)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "INVALIDEZ Y VIDA"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label10, "Invalidez y Vida")
        '
        'txtIvGo
        '
        Me.txtIvGo.Location = New System.Drawing.Point(376, 16)
        Me.txtIvGo.MaxLength = 7
        Me.txtIvGo.Name = "txtIvGo"
        Me.txtIvGo.Size = New System.Drawing.Size(80, 20)
        Me.txtIvGo.TabIndex = 2
        Me.txtIvGo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvGo, "Invalidez y Vida Gobierno")
        '
        'txtIvPa
        '
        Me.txtIvPa.Location = New System.Drawing.Point(200, 16)
        Me.txtIvPa.MaxLength = 7
        Me.txtIvPa.Name = "txtIvPa"
        Me.txtIvPa.Size = New System.Drawing.Size(80, 20)
        Me.txtIvPa.TabIndex = 0
        Me.txtIvPa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvPa, "Invalidez y Vida Patron")
        '
        'txtIvEm
        '
        Me.txtIvEm.Location = New System.Drawing.Point(288, 16)
        Me.txtIvEm.MaxLength = 7
        Me.txtIvEm.Name = "txtIvEm"
        Me.txtIvEm.Size = New System.Drawing.Size(80, 20)
        Me.txtIvEm.TabIndex = 1
        Me.txtIvEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIvEm, "Invalidez y Vida Empleado")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtEmPeGo)
        Me.GroupBox5.Controls.Add(Me.txtEmPeEm)
        Me.GroupBox5.Controls.Add(Me.txtEmPePa)
        Me.GroupBox5.Controls.Add(Me.txtEmDiGo)
        Me.GroupBox5.Controls.Add(Me.txtEmDiEm)
        Me.GroupBox5.Controls.Add(Me.txtEmM3Go)
        Me.GroupBox5.Controls.Add(Me.txtEmM3Em)
        Me.GroupBox5.Controls.Add(Me.txtEmDiPa)
        Me.GroupBox5.Controls.Add(Me.txtEmM3Pa)
        Me.GroupBox5.Controls.Add(Me.txtEmH3Go)
        Me.GroupBox5.Controls.Add(Me.txtEmH3Em)
        Me.GroupBox5.Controls.Add(Me.txtEmH3Pa)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(464, 136)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'txtEmPeGo
        '
        Me.txtEmPeGo.Location = New System.Drawing.Point(376, 104)
        Me.txtEmPeGo.MaxLength = 7
        Me.txtEmPeGo.Name = "txtEmPeGo"
        Me.txtEmPeGo.Size = New System.Drawing.Size(80, 20)
        Me.txtEmPeGo.TabIndex = 11
        Me.txtEmPeGo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmPeGo, "Enfermedades y Maternidad Pensionados Gobierno")
        '
        'txtEmPeEm
        '
        Me.txtEmPeEm.Location = New System.Drawing.Point(288, 104)
        Me.txtEmPeEm.MaxLength = 7
        Me.txtEmPeEm.Name = "txtEmPeEm"
        Me.txtEmPeEm.Size = New System.Drawing.Size(80, 20)
        Me.txtEmPeEm.TabIndex = 10
        Me.txtEmPeEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmPeEm, "Enfermedades y Maternidad Pensionados Empleado")
        '
        'txtEmPePa
        '
        Me.txtEmPePa.Location = New System.Drawing.Point(200, 104)
        Me.txtEmPePa.MaxLength = 7
        Me.txtEmPePa.Name = "txtEmPePa"
        Me.txtEmPePa.Size = New System.Drawing.Size(80, 20)
        Me.txtEmPePa.TabIndex = 9
        Me.txtEmPePa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmPePa, "Enfermedades y Maternidad Pensionados Patron")
        '
        'txtEmDiGo
        '
        Me.txtEmDiGo.Location = New System.Drawing.Point(376, 80)
        Me.txtEmDiGo.MaxLength = 7
        Me.txtEmDiGo.Name = "txtEmDiGo"
        Me.txtEmDiGo.Size = New System.Drawing.Size(80, 20)
        Me.txtEmDiGo.TabIndex = 8
        Me.txtEmDiGo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmDiGo, "Enfermedades y Maternidad Dinero Gobierno")
        '
        'txtEmDiEm
        '
        Me.txtEmDiEm.Location = New System.Drawing.Point(288, 80)
        Me.txtEmDiEm.MaxLength = 7
        Me.txtEmDiEm.Name = "txtEmDiEm"
        Me.txtEmDiEm.Size = New System.Drawing.Size(80, 20)
        Me.txtEmDiEm.TabIndex = 7
        Me.txtEmDiEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmDiEm, "Enfermedades y Maternidad Dinero Empleado")
        '
        'txtEmM3Go
        '
        Me.txtEmM3Go.Location = New System.Drawing.Point(376, 56)
        Me.txtEmM3Go.MaxLength = 7
        Me.txtEmM3Go.Name = "txtEmM3Go"
        Me.txtEmM3Go.Size = New System.Drawing.Size(80, 20)
        Me.txtEmM3Go.TabIndex = 5
        Me.txtEmM3Go.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmM3Go, "Enfermedades y Maternidad Mas de 3 Sal Min DF Gobierno")
        '
        'txtEmM3Em
        '
        Me.txtEmM3Em.Location = New System.Drawing.Point(288, 56)
        Me.txtEmM3Em.MaxLength = 7
        Me.txtEmM3Em.Name = "txtEmM3Em"
        Me.txtEmM3Em.Size = New System.Drawing.Size(80, 20)
        Me.txtEmM3Em.TabIndex = 4
        Me.txtEmM3Em.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmM3Em, "Enfermedades y Maternidad Mas de 3 Sal Min DF Empleado")
        '
        'txtEmDiPa
        '
        Me.txtEmDiPa.Location = New System.Drawing.Point(200, 80)
        Me.txtEmDiPa.MaxLength = 7
        Me.txtEmDiPa.Name = "txtEmDiPa"
        Me.txtEmDiPa.Size = New System.Drawing.Size(80, 20)
        Me.txtEmDiPa.TabIndex = 6
        Me.txtEmDiPa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmDiPa, "Enfermedades y Maternidad Dinero Patron")
        '
        'txtEmM3Pa
        '
        Me.txtEmM3Pa.Location = New System.Drawing.Point(200, 56)
        Me.txtEmM3Pa.MaxLength = 7
        Me.txtEmM3Pa.Name = "txtEmM3Pa"
        Me.txtEmM3Pa.Size = New System.Drawing.Size(80, 20)
        Me.txtEmM3Pa.TabIndex = 3
        Me.txtEmM3Pa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmM3Pa, "Enfermedades y Maternidad Mas de 3 Sal Min DF Patron")
        '
        'txtEmH3Go
        '
        Me.txtEmH3Go.Location = New System.Drawing.Point(376, 32)
        Me.txtEmH3Go.MaxLength = 7
        Me.txtEmH3Go.Name = "txtEmH3Go"
        Me.txtEmH3Go.Size = New System.Drawing.Size(80, 20)
        Me.txtEmH3Go.TabIndex = 2
        Me.txtEmH3Go.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmH3Go, "Enfermedades y Maternidad Hasta 3 Sal Min DF Gobierno")
        '
        'txtEmH3Em
        '
        Me.txtEmH3Em.Location = New System.Drawing.Point(288, 32)
        Me.txtEmH3Em.MaxLength = 7
        Me.txtEmH3Em.Name = "txtEmH3Em"
        Me.txtEmH3Em.Size = New System.Drawing.Size(80, 20)
        Me.txtEmH3Em.TabIndex = 1
        Me.txtEmH3Em.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmH3Em, "Enfermedades y Maternidad Hasta 3 Sal Min DF Empleado")
        '
        'txtEmH3Pa
        '
        Me.txtEmH3Pa.Location = New System.Drawing.Point(200, 32)
        Me.txtEmH3Pa.MaxLength = 7
        Me.txtEmH3Pa.Name = "txtEmH3Pa"
        Me.txtEmH3Pa.Size = New System.Drawing.Size(80, 20)
        Me.txtEmH3Pa.TabIndex = 0
        Me.txtEmH3Pa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmH3Pa, "Enfermedades y Maternidad Hasta 3 Sal Min DF Patron")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 108)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(176, 16)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "- Pensionados"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Enfermedad y maternidad Pensionados")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(176, 16)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "- Dinero"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Enfermedad y maternidad Dinero")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(176, 16)
        Me.Label7.TabIndex = 48
        Me.Label7.Text = "- Mas de 3 SMDF"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label7, "Enfermedad y maternidad Mas de 3 Sal Min DF")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 36)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(176, 16)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "- Hasta   3 SMDF"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label6, "Enfermedad y maternidad Hasta 3 Sal Min DF")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 16)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "ENFERMEDAD Y MATERNIDAD"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Enfermedad y Maternidad")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtRtGo)
        Me.GroupBox4.Controls.Add(Me.txtRtPa)
        Me.GroupBox4.Controls.Add(Me.txtRtEm)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(464, 64)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 46
        Me.Label5.Text = "RIESGO DE TRABAJO"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label5, "Riesgo de Trabajo")
        '
        'txtRtGo
        '
        Me.txtRtGo.Location = New System.Drawing.Point(376, 32)
        Me.txtRtGo.MaxLength = 7
        Me.txtRtGo.Name = "txtRtGo"
        Me.txtRtGo.Size = New System.Drawing.Size(80, 20)
        Me.txtRtGo.TabIndex = 2
        Me.txtRtGo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRtGo, "Riezgo de trabajo Gobierno")
        '
        'txtRtPa
        '
        Me.txtRtPa.Location = New System.Drawing.Point(200, 32)
        Me.txtRtPa.MaxLength = 7
        Me.txtRtPa.Name = "txtRtPa"
        Me.txtRtPa.Size = New System.Drawing.Size(80, 20)
        Me.txtRtPa.TabIndex = 0
        Me.txtRtPa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRtPa, "Riezgo de trabajo Patron")
        '
        'txtRtEm
        '
        Me.txtRtEm.Location = New System.Drawing.Point(288, 32)
        Me.txtRtEm.MaxLength = 7
        Me.txtRtEm.Name = "txtRtEm"
        Me.txtRtEm.Size = New System.Drawing.Size(80, 20)
        Me.txtRtEm.TabIndex = 1
        Me.txtRtEm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtRtEm, "Riezgo de trabajo Emplead")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(200, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "PATRON"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Porcentaje Patron")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(288, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "EMPLEADO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Porcentaje Empleado")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(376, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "GOBIERNO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Porcentaje Gobierno")
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton9, Me.ToolBarButton1, Me.Grabar, Me.ToolBarButton11, Me.Cancelar, Me.ToolBarButton13, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(494, 28)
        Me.tbaPrincipal.TabIndex = 40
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
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 448)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 41
        Me.PicLogo.TabStop = False
        '
        'frmNom_AltaPorImss
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(494, 484)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_AltaPorImss"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Alta Porcentajes de IMSS"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuDep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDep As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtToEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtToIv As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtReGo As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtRePa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtReEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtCvGo As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtCvPa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtCvEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtGuGo As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtGuPa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtGuEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtIvGo As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtIvPa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtIvEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmPeGo As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmPeEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmPePa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmDiGo As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmDiEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmM3Go As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmM3Em As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmDiPa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmM3Pa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmH3Go As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmH3Em As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtEmH3Pa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtRtGo As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtRtPa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtRtEm As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtToSa As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtToIn As ControlTextBoxDecimal.clase_TextBoxDecimal

End Class
