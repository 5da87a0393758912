<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_AltaCiudades
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtClaveCiudad As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents btbaSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaConsultarCiudades As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmnuConsultarCiudades As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cstrNombreEstado As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents cstrNombreCiudad As ControlTextBoxStringNup.clase_TextBoxStringNup
    Friend WithEvents cstrNombrePais As ControlTextBoxString.clase_TextBoxString
	 Friend WithEvents Label4 As System.Windows.Forms.Label
	 Friend WithEvents cmsConEdo As System.Windows.Forms.ContextMenuStrip
	 Friend WithEvents lblEdo As System.Windows.Forms.Label
	 Friend WithEvents ConsultarEstadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	 Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_AltaCiudades))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.lblEdo = New System.Windows.Forms.Label()
		Me.cstrNombrePais = New ControlTextBoxString.clase_TextBoxString()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.cstrNombreCiudad = New ControlTextBoxStringNup.clase_TextBoxStringNup()
		Me.cstrNombreEstado = New ControlTextBoxString.clase_TextBoxString()
		Me.cmsConEdo = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.ConsultarEstadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtClaveCiudad = New System.Windows.Forms.TextBox()
		Me.cmnuConsultarCiudades = New System.Windows.Forms.ContextMenu()
		Me.MenuItem1 = New System.Windows.Forms.MenuItem()
		Me.PicLogo = New System.Windows.Forms.PictureBox()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
		Me.btbaSep1 = New System.Windows.Forms.ToolBarButton()
		Me.btbaConsultarCiudades = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton()
		Me.Grabar = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton()
		Me.Cancelar = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton()
		Me.Borrar = New System.Windows.Forms.ToolBarButton()
		Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
		Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.GroupBox1.SuspendLayout()
		Me.cmsConEdo.SuspendLayout()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.lblEdo)
		Me.GroupBox1.Controls.Add(Me.cstrNombrePais)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.cstrNombreCiudad)
		Me.GroupBox1.Controls.Add(Me.cstrNombreEstado)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.txtClaveCiudad)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(398, 158)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		'
		'lblEdo
		'
		Me.lblEdo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblEdo.Location = New System.Drawing.Point(136, 88)
		Me.lblEdo.Name = "lblEdo"
		Me.lblEdo.Size = New System.Drawing.Size(240, 20)
		Me.lblEdo.TabIndex = 5
		Me.lblEdo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cstrNombrePais
		'
		Me.cstrNombrePais.Location = New System.Drawing.Point(104, 119)
		Me.cstrNombrePais.MaxLength = 40
		Me.cstrNombrePais.Name = "cstrNombrePais"
		Me.cstrNombrePais.Size = New System.Drawing.Size(272, 20)
		Me.cstrNombrePais.TabIndex = 3
		Me.ToolTip1.SetToolTip(Me.cstrNombrePais, "País")
		'
		'Label4
		'
		Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label4.Location = New System.Drawing.Point(24, 119)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(72, 20)
		Me.Label4.TabIndex = 4
		Me.Label4.Text = "País"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cstrNombreCiudad
		'
		Me.cstrNombreCiudad.Location = New System.Drawing.Point(104, 56)
		Me.cstrNombreCiudad.MaxLength = 40
		Me.cstrNombreCiudad.Name = "cstrNombreCiudad"
		Me.cstrNombreCiudad.Size = New System.Drawing.Size(272, 20)
		Me.cstrNombreCiudad.TabIndex = 1
		'
		'cstrNombreEstado
		'
		Me.cstrNombreEstado.ContextMenuStrip = Me.cmsConEdo
		Me.cstrNombreEstado.Location = New System.Drawing.Point(104, 88)
		Me.cstrNombreEstado.MaxLength = 40
		Me.cstrNombreEstado.Name = "cstrNombreEstado"
		Me.cstrNombreEstado.Size = New System.Drawing.Size(32, 20)
		Me.cstrNombreEstado.TabIndex = 2
		'
		'cmsConEdo
		'
		Me.cmsConEdo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarEstadosToolStripMenuItem})
		Me.cmsConEdo.Name = "ContextMenuStrip1"
		Me.cmsConEdo.Size = New System.Drawing.Size(169, 26)
		'
		'ConsultarEstadosToolStripMenuItem
		'
		Me.ConsultarEstadosToolStripMenuItem.Name = "ConsultarEstadosToolStripMenuItem"
		Me.ConsultarEstadosToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
		Me.ConsultarEstadosToolStripMenuItem.Text = "&Consultar estados"
		'
		'Label3
		'
		Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label3.Location = New System.Drawing.Point(24, 88)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(72, 20)
		Me.Label3.TabIndex = 3
		Me.Label3.Text = "Estado"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2
		'
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label2.Location = New System.Drawing.Point(24, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(74, 20)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Ciudad"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1
		'
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(24, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(74, 20)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Clave"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtClaveCiudad
		'
		Me.txtClaveCiudad.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtClaveCiudad.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtClaveCiudad.ContextMenu = Me.cmnuConsultarCiudades
		Me.txtClaveCiudad.Location = New System.Drawing.Point(104, 24)
		Me.txtClaveCiudad.MaxLength = 3
		Me.txtClaveCiudad.Name = "txtClaveCiudad"
		Me.txtClaveCiudad.Size = New System.Drawing.Size(32, 20)
		Me.txtClaveCiudad.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me.txtClaveCiudad, "Clave de la ciudad")
		'
		'cmnuConsultarCiudades
		'
		Me.cmnuConsultarCiudades.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.Text = "Consultar ciudades"
		'
		'PicLogo
		'
		Me.PicLogo.Location = New System.Drawing.Point(8, 210)
		Me.PicLogo.Name = "PicLogo"
		Me.PicLogo.Size = New System.Drawing.Size(96, 32)
		Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PicLogo.TabIndex = 29
		Me.PicLogo.TabStop = False
		'
		'tbaPrincipal
		'
		Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep1, Me.btbaConsultarCiudades, Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6, Me.ToolBarButton7, Me.Grabar, Me.ToolBarButton8, Me.Cancelar, Me.ToolBarButton9, Me.Borrar})
		Me.tbaPrincipal.DropDownArrows = True
		Me.tbaPrincipal.ImageList = Me.imlToolBar
		Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tbaPrincipal.Name = "tbaPrincipal"
		Me.tbaPrincipal.ShowToolTips = True
		Me.tbaPrincipal.Size = New System.Drawing.Size(414, 28)
		Me.tbaPrincipal.TabIndex = 30
		'
		'btbaSep1
		'
		Me.btbaSep1.Name = "btbaSep1"
		Me.btbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'btbaConsultarCiudades
		'
		Me.btbaConsultarCiudades.ImageIndex = 6
		Me.btbaConsultarCiudades.Name = "btbaConsultarCiudades"
		Me.btbaConsultarCiudades.ToolTipText = "Consultar ciudades"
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
		'ToolBarButton4
		'
		Me.ToolBarButton4.Name = "ToolBarButton4"
		Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ToolBarButton5
		'
		Me.ToolBarButton5.Name = "ToolBarButton5"
		Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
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
		'Grabar
		'
		Me.Grabar.ImageIndex = 2
		Me.Grabar.Name = "Grabar"
		Me.Grabar.ToolTipText = "Grabar"
		'
		'ToolBarButton8
		'
		Me.ToolBarButton8.Name = "ToolBarButton8"
		Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'Cancelar
		'
		Me.Cancelar.ImageIndex = 3
		Me.Cancelar.Name = "Cancelar"
		Me.Cancelar.ToolTipText = "Cancelar"
		'
		'ToolBarButton9
		'
		Me.ToolBarButton9.Name = "ToolBarButton9"
		Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'Borrar
		'
		Me.Borrar.ImageIndex = 4
		Me.Borrar.Name = "Borrar"
		Me.Borrar.ToolTipText = "Borrar"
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
		'frmNom_AltaCiudades
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(414, 254)
		Me.Controls.Add(Me.PicLogo)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tbaPrincipal)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNom_AltaCiudades"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Sistema de Nómina - Alta de ciudades"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.cmsConEdo.ResumeLayout(False)
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
