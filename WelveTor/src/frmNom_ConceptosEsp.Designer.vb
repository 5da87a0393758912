Partial Public Class frmNom_ConceptosEsp
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    Friend WithEvents cstrLoc As ControlTextBoxStringNup.clase_TextBoxStringNup
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Num As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VecPos As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VecHrs As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents txtPre As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtF3 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtF2 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtF1 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtH3 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtH2 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtH1 As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtC4 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtC3 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtC2 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtC1 As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents VecFac As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Premio As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Pos As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As WelveTor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblTotCon As System.Windows.Forms.Label
    Friend WithEvents txtDes As ControlTextBoxStringNup.clase_TextBoxStringNup
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConceptosEsp))
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPre = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtC4 = New ControlTextBoxString.clase_TextBoxString
        Me.txtF3 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtC3 = New ControlTextBoxString.clase_TextBoxString
        Me.txtF2 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtF1 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtC2 = New ControlTextBoxString.clase_TextBoxString
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtC1 = New ControlTextBoxString.clase_TextBoxString
        Me.txtDes = New ControlTextBoxStringNup.clase_TextBoxStringNup
        Me.txtH3 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtClave = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtH2 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.txtH1 = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.Borrar = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Num = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Descripcion = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.VecPos = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.VecHrs = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.VecFac = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Premio = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblTotCon = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.grdCdx2 = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Pos = New WelveTor.DataGridTextBoxColumnNoActiveCell
        Me.Des = New WelveTor.DataGridTextBoxColumnNoActiveCell
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtPre)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtC4)
        Me.GroupBox1.Controls.Add(Me.txtF3)
        Me.GroupBox1.Controls.Add(Me.txtC3)
        Me.GroupBox1.Controls.Add(Me.txtF2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtF1)
        Me.GroupBox1.Controls.Add(Me.txtC2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtC1)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.txtH3)
        Me.GroupBox1.Controls.Add(Me.txtClave)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtH2)
        Me.GroupBox1.Controls.Add(Me.txtH1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(548, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 15)
        Me.Label6.TabIndex = 152
        Me.Label6.Text = "Premio"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Importe para premio")
        '
        'txtPre
        '
        Me.txtPre.Location = New System.Drawing.Point(548, 26)
        Me.txtPre.MaxLength = 12
        Me.txtPre.Name = "txtPre"
        Me.txtPre.Size = New System.Drawing.Size(73, 20)
        Me.txtPre.TabIndex = 151
        Me.txtPre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPre, "Importe para premio")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(458, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 15)
        Me.Label5.TabIndex = 139
        Me.Label5.Text = "Factor "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Factor aplicable al premio")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(353, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 15)
        Me.Label4.TabIndex = 134
        Me.Label4.Text = "Horas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Rango de horas")
        '
        'txtC4
        '
        Me.txtC4.Location = New System.Drawing.Point(329, 26)
        Me.txtC4.MaxLength = 2
        Me.txtC4.Name = "txtC4"
        Me.txtC4.Size = New System.Drawing.Size(24, 20)
        Me.txtC4.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.txtC4, "Concepto a considerar para cálculo")
        '
        'txtF3
        '
        Me.txtF3.Location = New System.Drawing.Point(518, 26)
        Me.txtF3.MaxLength = 4
        Me.txtF3.Name = "txtF3"
        Me.txtF3.Size = New System.Drawing.Size(30, 20)
        Me.txtF3.TabIndex = 137
        Me.txtF3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtF3, "Factor aplicable a tabla de rango de horas para premio")
        '
        'txtC3
        '
        Me.txtC3.Location = New System.Drawing.Point(305, 26)
        Me.txtC3.MaxLength = 2
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Size = New System.Drawing.Size(24, 20)
        Me.txtC3.TabIndex = 129
        Me.ToolTip1.SetToolTip(Me.txtC3, "Concepto a considerar para cálculo")
        '
        'txtF2
        '
        Me.txtF2.Location = New System.Drawing.Point(488, 26)
        Me.txtF2.MaxLength = 4
        Me.txtF2.Name = "txtF2"
        Me.txtF2.Size = New System.Drawing.Size(30, 20)
        Me.txtF2.TabIndex = 136
        Me.txtF2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtF2, "Factor aplicable a tabla de rango de horas para premio")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(257, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Conceptos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Conceptos a considerar para cálculo")
        '
        'txtF1
        '
        Me.txtF1.Location = New System.Drawing.Point(458, 26)
        Me.txtF1.MaxLength = 4
        Me.txtF1.Name = "txtF1"
        Me.txtF1.Size = New System.Drawing.Size(30, 20)
        Me.txtF1.TabIndex = 135
        Me.txtF1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtF1, "Factor aplicable a tabla de rango de horas para premio")
        '
        'txtC2
        '
        Me.txtC2.Location = New System.Drawing.Point(281, 26)
        Me.txtC2.MaxLength = 2
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Size = New System.Drawing.Size(24, 20)
        Me.txtC2.TabIndex = 128
        Me.ToolTip1.SetToolTip(Me.txtC2, "Concepto a considerar para cálculo")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(42, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(215, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Nombre del concepto"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Nombre del concepto")
        '
        'txtC1
        '
        Me.txtC1.Location = New System.Drawing.Point(257, 26)
        Me.txtC1.MaxLength = 2
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Size = New System.Drawing.Size(24, 20)
        Me.txtC1.TabIndex = 127
        Me.ToolTip1.SetToolTip(Me.txtC1, "Concepto a considerar para cálculo")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(42, 26)
        Me.txtDes.MaxLength = 30
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(215, 20)
        Me.txtDes.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtDes, "Nombre del concepto")
        '
        'txtH3
        '
        Me.txtH3.Location = New System.Drawing.Point(423, 26)
        Me.txtH3.MaxLength = 5
        Me.txtH3.Name = "txtH3"
        Me.txtH3.Size = New System.Drawing.Size(35, 20)
        Me.txtH3.TabIndex = 132
        Me.txtH3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtH3, "Tabla de rango de horas para premio")
        '
        'txtClave
        '
        Me.txtClave.AllowDrop = True
        Me.txtClave.Location = New System.Drawing.Point(19, 26)
        Me.txtClave.MaxLength = 2
        Me.txtClave.Name = "txtClave"
        Me.txtClave.Size = New System.Drawing.Size(23, 20)
        Me.txtClave.TabIndex = 0
        Me.txtClave.Text = "99"
        Me.txtClave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtClave, "Número de concepto especial")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(19, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "No"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Número de concepto especial")
        '
        'txtH2
        '
        Me.txtH2.Location = New System.Drawing.Point(388, 26)
        Me.txtH2.MaxLength = 5
        Me.txtH2.Name = "txtH2"
        Me.txtH2.Size = New System.Drawing.Size(35, 20)
        Me.txtH2.TabIndex = 131
        Me.txtH2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtH2, "Tabla de rango de horas para premio")
        '
        'txtH1
        '
        Me.txtH1.Location = New System.Drawing.Point(353, 26)
        Me.txtH1.MaxLength = 5
        Me.txtH1.Name = "txtH1"
        Me.txtH1.Size = New System.Drawing.Size(35, 20)
        Me.txtH1.TabIndex = 130
        Me.txtH1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtH1, "Tabla de rango de horas para premio")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton6, Me.ToolBarButton7, Me.Cancelar, Me.ToolBarButton9, Me.Grabar, Me.ToolBarButton11, Me.Borrar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(905, 28)
        Me.tbaPrincipal.TabIndex = 34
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
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 5
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 6
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Borrar
        '
        Me.Borrar.ImageIndex = 4
        Me.Borrar.Name = "Borrar"
        Me.Borrar.ToolTipText = "Borrar"
        Me.Borrar.Visible = False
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
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "CONCEPTOS  ESPECIALES"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(6, 19)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(615, 441)
        Me.grdCdx.TabIndex = 1
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Num, Me.Descripcion, Me.VecPos, Me.VecHrs, Me.VecFac, Me.Premio})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Num
        '
        Me.Num.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Num.Format = ""
        Me.Num.FormatInfo = Nothing
        Me.Num.HeaderText = "No"
        Me.Num.MappingName = "aCve"
        Me.Num.NullText = ""
        Me.Num.ReadOnly = True
        Me.Num.Width = 30
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "Descripción"
        Me.Descripcion.MappingName = "aDes"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 190
        '
        'VecPos
        '
        Me.VecPos.Format = ""
        Me.VecPos.FormatInfo = Nothing
        Me.VecPos.HeaderText = "Conceptos"
        Me.VecPos.MappingName = "aVecPos"
        Me.VecPos.NullText = ""
        Me.VecPos.ReadOnly = True
        Me.VecPos.Width = 80
        '
        'VecHrs
        '
        Me.VecHrs.Format = ""
        Me.VecHrs.FormatInfo = Nothing
        Me.VecHrs.HeaderText = "Horas"
        Me.VecHrs.MappingName = "aVecHrs"
        Me.VecHrs.NullText = ""
        Me.VecHrs.ReadOnly = True
        Me.VecHrs.Width = 90
        '
        'VecFac
        '
        Me.VecFac.Format = ""
        Me.VecFac.FormatInfo = Nothing
        Me.VecFac.HeaderText = "Factores"
        Me.VecFac.MappingName = "aVecFac"
        Me.VecFac.NullText = ""
        Me.VecFac.Width = 80
        '
        'Premio
        '
        Me.Premio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Premio.Format = "#,##0.00"
        Me.Premio.FormatInfo = Nothing
        Me.Premio.HeaderText = "Premio  ."
        Me.Premio.MappingName = "aPremio"
        Me.Premio.NullText = ""
        Me.Premio.Width = 85
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(588, 548)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 15)
        Me.lblReg.TabIndex = 73
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Total conceptos especiales")
        '
        'lblTotCon
        '
        Me.lblTotCon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotCon.Location = New System.Drawing.Point(847, 548)
        Me.lblTotCon.Name = "lblTotCon"
        Me.lblTotCon.Size = New System.Drawing.Size(41, 15)
        Me.lblTotCon.TabIndex = 136
        Me.lblTotCon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTotCon, "Total conceptos")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 614)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 57
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCdx)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 76)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 469)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Location = New System.Drawing.Point(333, 548)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(127, 98)
        Me.GroupBox3.TabIndex = 134
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Factora aplicable"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(10, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(101, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Ejemplo:  0.4  0.6  1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(10, 76)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(13, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(10, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(22, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "0.6"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(10, 50)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(22, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "0.4"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(10, 37)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "0"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Location = New System.Drawing.Point(198, 548)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(127, 98)
        Me.GroupBox4.TabIndex = 130
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Horas"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(10, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Ejemplo:  24  33  43"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(10, 76)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(34, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = ">= 43"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(10, 63)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = ">=33 y < 43"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Red
        Me.Label20.Location = New System.Drawing.Point(10, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(63, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = ">=24 y < 33"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(10, 37)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(28, 13)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "< 24"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.grdCdx2)
        Me.GroupBox5.Location = New System.Drawing.Point(648, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(251, 521)
        Me.GroupBox5.TabIndex = 135
        Me.GroupBox5.TabStop = False
        '
        'grdCdx2
        '
        Me.grdCdx2.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx2.CaptionText = "CONCEPTOS  DE  INGRESO"
        Me.grdCdx2.DataMember = ""
        Me.grdCdx2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx2.Location = New System.Drawing.Point(6, 19)
        Me.grdCdx2.Name = "grdCdx2"
        Me.grdCdx2.ReadOnly = True
        Me.grdCdx2.Size = New System.Drawing.Size(234, 493)
        Me.grdCdx2.TabIndex = 0
        Me.grdCdx2.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx2
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Pos, Me.Des})
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle2.MappingName = "tabCdx2"
        Me.DataGridTableStyle2.ReadOnly = True
        '
        'Pos
        '
        Me.Pos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Cve"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 35
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 142
        '
        'frmNom_ConceptosEsp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(905, 668)
        Me.Controls.Add(Me.lblTotCon)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConceptosEsp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Conceptos Especiales"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grdCdx2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
