<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNom_ConsultarBancos
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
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
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdBan As System.Windows.Forms.DataGrid
    Friend WithEvents Numero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sucursal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBancaria As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Moneda As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaContab As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CompDlls As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Folio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Digito As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Num As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaBanc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Suc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mon As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaCon As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CompleDlls As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fol As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dig As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NalExt As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarBancos))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.lblReg = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdBan = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Num = New DataGridTextBoxColumnNoActiveCell
        Me.Nom = New DataGridTextBoxColumnNoActiveCell
        Me.Suc = New DataGridTextBoxColumnNoActiveCell
        Me.CtaBanc = New DataGridTextBoxColumnNoActiveCell
        Me.Mon = New DataGridTextBoxColumnNoActiveCell
        Me.CtaCon = New DataGridTextBoxColumnNoActiveCell
        Me.CompleDlls = New DataGridTextBoxColumnNoActiveCell
        Me.Fol = New DataGridTextBoxColumnNoActiveCell
        Me.Dig = New DataGridTextBoxColumnNoActiveCell
        Me.Sucursal = New DataGridTextBoxColumnNoActiveCell
        Me.CtaBancaria = New DataGridTextBoxColumnNoActiveCell
        Me.Moneda = New DataGridTextBoxColumnNoActiveCell
        Me.CtaContab = New DataGridTextBoxColumnNoActiveCell
        Me.CompDlls = New DataGridTextBoxColumnNoActiveCell
        Me.Folio = New DataGridTextBoxColumnNoActiveCell
        Me.Digito = New DataGridTextBoxColumnNoActiveCell
        Me.NalExt = New DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdBan, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(798, 28)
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
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Descripción del centro de costo")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(112, 613)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 100
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de bancos")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(536, 605)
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
        Me.Label2.Text = "Búsqueda por nombre"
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
        Me.GroupBox1.Controls.Add(Me.grdBan)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(784, 567)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdBan
        '
        Me.grdBan.CaptionForeColor = System.Drawing.Color.White
        Me.grdBan.DataMember = ""
        Me.grdBan.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdBan.Location = New System.Drawing.Point(8, 8)
        Me.grdBan.Name = "grdBan"
        Me.grdBan.ReadOnly = True
        Me.grdBan.Size = New System.Drawing.Size(768, 551)
        Me.grdBan.TabIndex = 57
        Me.grdBan.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdBan
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Num, Me.Nom, Me.Suc, Me.CtaBanc, Me.Mon, Me.CtaCon, Me.CompleDlls, Me.Fol, Me.Dig, Me.NalExt})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdBan"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'Num
        '
        Me.Num.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Num.Format = ""
        Me.Num.FormatInfo = Nothing
        Me.Num.HeaderText = "Banco"
        Me.Num.MappingName = "aNum"
        Me.Num.NullText = ""
        Me.Num.ReadOnly = True
        Me.Num.Width = 40
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "           Nombre del Banco"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 150
        '
        'Suc
        '
        Me.Suc.Format = ""
        Me.Suc.FormatInfo = Nothing
        Me.Suc.HeaderText = "                  Sucursal"
        Me.Suc.MappingName = "aSuc"
        Me.Suc.NullText = ""
        Me.Suc.ReadOnly = True
        Me.Suc.Width = 300
        '
        'CtaBanc
        '
        Me.CtaBanc.Format = ""
        Me.CtaBanc.FormatInfo = Nothing
        Me.CtaBanc.HeaderText = "    Cuenta"
        Me.CtaBanc.MappingName = "aCtb"
        Me.CtaBanc.NullText = ""
        Me.CtaBanc.ReadOnly = True
        Me.CtaBanc.Width = 120
        '
        'Mon
        '
        Me.Mon.Format = ""
        Me.Mon.FormatInfo = Nothing
        Me.Mon.HeaderText = "Moneda"
        Me.Mon.MappingName = "aMon"
        Me.Mon.NullText = ""
        Me.Mon.ReadOnly = True
        Me.Mon.Width = 60
        '
        'CtaCon
        '
        Me.CtaCon.Format = ""
        Me.CtaCon.FormatInfo = Nothing
        Me.CtaCon.HeaderText = "   Cuenta Contable"
        Me.CtaCon.MappingName = "aCtc"
        Me.CtaCon.NullText = ""
        Me.CtaCon.ReadOnly = True
        Me.CtaCon.Width = 115
        '
        'CompleDlls
        '
        Me.CompleDlls.Format = ""
        Me.CompleDlls.FormatInfo = Nothing
        Me.CompleDlls.HeaderText = "Cuenta Comp Dlls"
        Me.CompleDlls.MappingName = "aCtd"
        Me.CompleDlls.NullText = ""
        Me.CompleDlls.ReadOnly = True
        Me.CompleDlls.Width = 115
        '
        'Fol
        '
        Me.Fol.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Fol.Format = ""
        Me.Fol.FormatInfo = Nothing
        Me.Fol.HeaderText = "Folio ."
        Me.Fol.MappingName = "aFol"
        Me.Fol.NullText = ""
        Me.Fol.ReadOnly = True
        Me.Fol.Width = 50
        '
        'Dig
        '
        Me.Dig.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Dig.Format = ""
        Me.Dig.FormatInfo = Nothing
        Me.Dig.HeaderText = "Digito"
        Me.Dig.MappingName = "aDig"
        Me.Dig.NullText = ""
        Me.Dig.ReadOnly = True
        Me.Dig.Width = 40
        '
        'Sucursal
        '
        Me.Sucursal.Format = ""
        Me.Sucursal.FormatInfo = Nothing
        Me.Sucursal.HeaderText = "                  Sucursal"
        Me.Sucursal.MappingName = "aSuc"
        Me.Sucursal.NullText = ""
        Me.Sucursal.ReadOnly = True
        Me.Sucursal.Width = 300
        '
        'CtaBancaria
        '
        Me.CtaBancaria.Format = ""
        Me.CtaBancaria.FormatInfo = Nothing
        Me.CtaBancaria.HeaderText = "    Cuenta"
        Me.CtaBancaria.MappingName = "aCtb"
        Me.CtaBancaria.NullText = ""
        Me.CtaBancaria.ReadOnly = True
        Me.CtaBancaria.Width = 120
        '
        'Moneda
        '
        Me.Moneda.Format = ""
        Me.Moneda.FormatInfo = Nothing
        Me.Moneda.HeaderText = "Moneda"
        Me.Moneda.MappingName = "aMon"
        Me.Moneda.NullText = ""
        Me.Moneda.ReadOnly = True
        Me.Moneda.Width = 60
        '
        'CtaContab
        '
        Me.CtaContab.Format = ""
        Me.CtaContab.FormatInfo = Nothing
        Me.CtaContab.HeaderText = "   Cuenta Contable"
        Me.CtaContab.MappingName = "aCtc"
        Me.CtaContab.NullText = ""
        Me.CtaContab.ReadOnly = True
        Me.CtaContab.Width = 115
        '
        'CompDlls
        '
        Me.CompDlls.Format = ""
        Me.CompDlls.FormatInfo = Nothing
        Me.CompDlls.HeaderText = "Cuenta Comp Dlls"
        Me.CompDlls.MappingName = "aCtd"
        Me.CompDlls.NullText = ""
        Me.CompDlls.ReadOnly = True
        Me.CompDlls.Width = 115
        '
        'Folio
        '
        Me.Folio.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Folio.Format = ""
        Me.Folio.FormatInfo = Nothing
        Me.Folio.HeaderText = "Folio ."
        Me.Folio.MappingName = "aFol"
        Me.Folio.NullText = ""
        Me.Folio.ReadOnly = True
        Me.Folio.Width = 50
        '
        'Digito
        '
        Me.Digito.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Digito.Format = ""
        Me.Digito.FormatInfo = Nothing
        Me.Digito.HeaderText = "Digito"
        Me.Digito.MappingName = "aDig"
        Me.Digito.NullText = ""
        Me.Digito.ReadOnly = True
        Me.Digito.Width = 40
        '
        'NalExt
        '
        Me.NalExt.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.NalExt.Format = ""
        Me.NalExt.FormatInfo = Nothing
        Me.NalExt.HeaderText = "B"
        Me.NalExt.MappingName = "aNalExt"
        Me.NalExt.NullText = ""
        Me.NalExt.ReadOnly = True
        Me.NalExt.Width = 30
        '
        'frmNom_ConsultarBancos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(798, 668)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarBancos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Consultar Bancos"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdBan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
