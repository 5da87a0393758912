Option Strict Off
Option Explicit On
Partial Public Class frmNom_ConsultarContratos
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
	Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
	Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
	Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtNombre As System.Windows.Forms.TextBox
	Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
	Friend WithEvents Clave As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Nombre As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents grdGpo As System.Windows.Forms.DataGrid
	Friend WithEvents Cve As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Desc As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents DescD As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents ClaveD As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents ClaveN As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents DescN As WelveTor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
	Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
	Friend WithEvents Contrato As System.Windows.Forms.ToolBarButton
	Friend WithEvents fraImp As System.Windows.Forms.GroupBox
	Friend WithEvents chkImp As System.Windows.Forms.CheckBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents chkDet As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblReg As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarContratos))
		Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
		Me.tbaPrincipal = New System.Windows.Forms.ToolBar
		Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
		Me.Insertar = New System.Windows.Forms.ToolBarButton
		Me.Imprimir = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
		Me.Contrato = New System.Windows.Forms.ToolBarButton
		Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtNombre = New System.Windows.Forms.TextBox
		Me.chkImp = New System.Windows.Forms.CheckBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.chkDet = New System.Windows.Forms.CheckBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblReg = New System.Windows.Forms.Label
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.PicLogo = New System.Windows.Forms.PictureBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.grdGpo = New System.Windows.Forms.DataGrid
		Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
		Me.ClaveN = New WelveTor.DataGridTextBoxColumnNoActiveCell
		Me.DescN = New WelveTor.DataGridTextBoxColumnNoActiveCell
		Me.fraImp = New System.Windows.Forms.GroupBox
		Me.GroupBox2.SuspendLayout()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraImp.SuspendLayout()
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
		Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton5, Me.Contrato})
		Me.tbaPrincipal.DropDownArrows = True
		Me.tbaPrincipal.ImageList = Me.imlToolBar
		Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tbaPrincipal.Name = "tbaPrincipal"
		Me.tbaPrincipal.ShowToolTips = True
		Me.tbaPrincipal.Size = New System.Drawing.Size(504, 28)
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
		'Contrato
		'
		Me.Contrato.ImageIndex = 4
		Me.Contrato.Name = "Contrato"
		Me.Contrato.ToolTipText = "Imprimir contrato seleccionado"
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
		Me.txtNombre.Size = New System.Drawing.Size(240, 20)
		Me.txtNombre.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me.txtNombre, "Descripción ")
		'
		'chkImp
		'
		Me.chkImp.Location = New System.Drawing.Point(9, 24)
		Me.chkImp.Name = "chkImp"
		Me.chkImp.Size = New System.Drawing.Size(16, 16)
		Me.chkImp.TabIndex = 69
		Me.ToolTip1.SetToolTip(Me.chkImp, "Imprimir directamente en la impresora")
		'
		'Label12
		'
		Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label12.Location = New System.Drawing.Point(8, 8)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(16, 16)
		Me.Label12.TabIndex = 68
		Me.Label12.Text = "I"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.Label12, "Imprimir directamente en la impresora")
		'
		'chkDet
		'
		Me.chkDet.Location = New System.Drawing.Point(24, 24)
		Me.chkDet.Name = "chkDet"
		Me.chkDet.Size = New System.Drawing.Size(16, 16)
		Me.chkDet.TabIndex = 71
		Me.ToolTip1.SetToolTip(Me.chkDet, "Imprimir directamente en la impresora")
		'
		'Label1
		'
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(24, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(16, 16)
		Me.Label1.TabIndex = 70
		Me.Label1.Text = "D"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.Label1, "Detalle.  Contrato con campos")
		'
		'lblReg
		'
		Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblReg.Location = New System.Drawing.Point(144, 613)
		Me.lblReg.Name = "lblReg"
		Me.lblReg.Size = New System.Drawing.Size(40, 16)
		Me.lblReg.TabIndex = 128
		Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.lblReg, "Número de contratos")
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me.txtNombre)
		Me.GroupBox2.Location = New System.Drawing.Point(240, 605)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(256, 48)
		Me.GroupBox2.TabIndex = 63
		Me.GroupBox2.TabStop = False
		'
		'Label2
		'
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label2.Location = New System.Drawing.Point(8, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(240, 16)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Búsqueda por descripción"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'PicLogo
		'
		Me.PicLogo.Location = New System.Drawing.Point(8, 621)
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
		Me.GroupBox1.Size = New System.Drawing.Size(488, 567)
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
		Me.grdGpo.Size = New System.Drawing.Size(472, 550)
		Me.grdGpo.TabIndex = 57
		Me.grdGpo.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
		'
		'DataGridTableStyle1
		'
		Me.DataGridTableStyle1.DataGrid = Me.grdGpo
		Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.ClaveN, Me.DescN})
		Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGridTableStyle1.MappingName = "grdGpo"
		Me.DataGridTableStyle1.ReadOnly = True
		'
		'ClaveN
		'
		Me.ClaveN.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.ClaveN.Format = ""
		Me.ClaveN.FormatInfo = Nothing
		Me.ClaveN.HeaderText = "Clave"
		Me.ClaveN.MappingName = "aCve"
		Me.ClaveN.NullText = ""
		Me.ClaveN.ReadOnly = True
		Me.ClaveN.Width = 40
		'
		'DescN
		'
		Me.DescN.Format = ""
		Me.DescN.FormatInfo = Nothing
		Me.DescN.HeaderText = "           Descripción"
		Me.DescN.MappingName = "aDes"
		Me.DescN.NullText = ""
		Me.DescN.ReadOnly = True
		Me.DescN.Width = 375
		'
		'fraImp
		'
		Me.fraImp.Controls.Add(Me.chkDet)
		Me.fraImp.Controls.Add(Me.Label1)
		Me.fraImp.Controls.Add(Me.chkImp)
		Me.fraImp.Controls.Add(Me.Label12)
		Me.fraImp.Location = New System.Drawing.Point(192, 605)
		Me.fraImp.Name = "fraImp"
		Me.fraImp.Size = New System.Drawing.Size(48, 48)
		Me.fraImp.TabIndex = 127
		Me.fraImp.TabStop = False
		'
		'frmNom_ConsultarContratos
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(504, 668)
		Me.Controls.Add(Me.lblReg)
		Me.Controls.Add(Me.fraImp)
		Me.Controls.Add(Me.PicLogo)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tbaPrincipal)
		Me.Controls.Add(Me.GroupBox2)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNom_ConsultarContratos"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Sistema de Nómina - Consultar Contratos"
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.grdGpo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraImp.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
