Partial Class frmNom_ConsultarNominas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Folio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tabla As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Status As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents Descrip As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mes As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraFolNom As System.Windows.Forms.GroupBox
    Friend WithEvents txtFolNom As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ModStaNom As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents PerPago As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TipNom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkNoTim As System.Windows.Forms.CheckBox
    Friend WithEvents lblReg As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ConsultarNominas))
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuConGpo = New System.Windows.Forms.MenuItem
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.lblReg = New System.Windows.Forms.Label
        Me.txtFolNom = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ModStaNom = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.fraFolNom = New System.Windows.Forms.GroupBox
        Me.chkNoTim = New System.Windows.Forms.CheckBox
        Me.Folio = New DataGridTextBoxColumnNoActiveCell
        Me.Mes = New DataGridTextBoxColumnNoActiveCell
        Me.Fecha = New DataGridTextBoxColumnNoActiveCell
        Me.Fecha1 = New DataGridTextBoxColumnNoActiveCell
        Me.Fecha2 = New DataGridTextBoxColumnNoActiveCell
        Me.Tabla = New DataGridTextBoxColumnNoActiveCell
        Me.PerPago = New DataGridTextBoxColumnNoActiveCell
        Me.TipNom = New DataGridTextBoxColumnNoActiveCell
        Me.Status = New DataGridTextBoxColumnNoActiveCell
        Me.Descrip = New DataGridTextBoxColumnNoActiveCell
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.fraFolNom.SuspendLayout()
        Me.SuspendLayout()
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 15
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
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
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Name = "ToolBarButton9"
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Tipo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Tipo de Nómina")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"PreNóminas", "Nóminas", "Todas"})
        Me.cmbTip.Location = New System.Drawing.Point(8, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(88, 21)
        Me.cmbTip.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de Nómina")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(937, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(16, 592)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(40, 16)
        Me.lblReg.TabIndex = 126
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de nóminas")
        '
        'txtFolNom
        '
        Me.txtFolNom.Location = New System.Drawing.Point(8, 24)
        Me.txtFolNom.MaxLength = 8
        Me.txtFolNom.Name = "txtFolNom"
        Me.txtFolNom.Size = New System.Drawing.Size(56, 20)
        Me.txtFolNom.TabIndex = 0
        Me.txtFolNom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFolNom, "Folio de Nómina")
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
        Me.ToolTip1.SetToolTip(Me.Label11, "Folio de Nómina")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(643, 612)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 28)
        Me.lblMsgBD.TabIndex = 128
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton9, Me.ToolBarButton1, Me.Insertar, Me.ToolBarButton2, Me.Imprimir, Me.ToolBarButton3, Me.ModStaNom})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(937, 28)
        Me.tbaPrincipal.TabIndex = 40
        '
        'Insertar
        '
        Me.Insertar.ImageIndex = 16
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Insertar"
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
        'ModStaNom
        '
        Me.ModStaNom.ImageIndex = 17
        Me.ModStaNom.Name = "ModStaNom"
        Me.ModStaNom.ToolTipText = "Cancelar nómina del folio seleccionado"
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
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "CUST.ICO")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 611)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 41
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(925, 557)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Nóminas"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(909, 542)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Folio, Me.Mes, Me.Fecha, Me.Fecha1, Me.Fecha2, Me.Tabla, Me.PerPago, Me.TipNom, Me.Status, Me.Descrip})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cmbTip)
        Me.GroupBox2.Location = New System.Drawing.Point(829, 595)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(104, 48)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        '
        'fraFolNom
        '
        Me.fraFolNom.Controls.Add(Me.txtFolNom)
        Me.fraFolNom.Controls.Add(Me.Label11)
        Me.fraFolNom.Location = New System.Drawing.Point(145, 595)
        Me.fraFolNom.Name = "fraFolNom"
        Me.fraFolNom.Size = New System.Drawing.Size(80, 48)
        Me.fraFolNom.TabIndex = 127
        Me.fraFolNom.TabStop = False
        '
        'chkNoTim
        '
        Me.chkNoTim.AutoSize = True
        Me.chkNoTim.Location = New System.Drawing.Point(402, 623)
        Me.chkNoTim.Name = "chkNoTim"
        Me.chkNoTim.Size = New System.Drawing.Size(130, 17)
        Me.chkNoTim.TabIndex = 129
        Me.chkNoTim.Text = "Nóminas no timbradas"
        Me.ToolTip1.SetToolTip(Me.chkNoTim, "Exhibir nóminas no timbradas")
        Me.chkNoTim.UseVisualStyleBackColor = True
        '
        'Folio
        '
        Me.Folio.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Folio.Format = ""
        Me.Folio.FormatInfo = Nothing
        Me.Folio.HeaderText = "Folio"
        Me.Folio.MappingName = "aFol"
        Me.Folio.NullText = ""
        Me.Folio.ReadOnly = True
        Me.Folio.Width = 63
        '
        'Mes
        '
        Me.Mes.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mes.Format = ""
        Me.Mes.FormatInfo = Nothing
        Me.Mes.HeaderText = "Mes"
        Me.Mes.MappingName = "aMes"
        Me.Mes.NullText = ""
        Me.Mes.ReadOnly = True
        Me.Mes.Width = 30
        '
        'Fecha
        '
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = " Registro"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 70
        '
        'Fecha1
        '
        Me.Fecha1.Format = ""
        Me.Fecha1.FormatInfo = Nothing
        Me.Fecha1.HeaderText = " Fecha de"
        Me.Fecha1.MappingName = "aFe1"
        Me.Fecha1.NullText = ""
        Me.Fecha1.ReadOnly = True
        Me.Fecha1.Width = 70
        '
        'Fecha2
        '
        Me.Fecha2.Format = ""
        Me.Fecha2.FormatInfo = Nothing
        Me.Fecha2.HeaderText = "  Fecha a"
        Me.Fecha2.MappingName = "aFe2"
        Me.Fecha2.NullText = ""
        Me.Fecha2.ReadOnly = True
        Me.Fecha2.Width = 70
        '
        'Tabla
        '
        Me.Tabla.Format = ""
        Me.Tabla.FormatInfo = Nothing
        Me.Tabla.HeaderText = "Tabla Ispt"
        Me.Tabla.MappingName = "aNtab"
        Me.Tabla.NullText = ""
        Me.Tabla.ReadOnly = True
        Me.Tabla.Width = 63
        '
        'PerPago
        '
        Me.PerPago.Format = ""
        Me.PerPago.FormatInfo = Nothing
        Me.PerPago.HeaderText = "Periodicidad"
        Me.PerPago.MappingName = "aNPerPago"
        Me.PerPago.NullText = ""
        Me.PerPago.Width = 75
        '
        'TipNom
        '
        Me.TipNom.Format = ""
        Me.TipNom.FormatInfo = Nothing
        Me.TipNom.HeaderText = "Tipo nómina"
        Me.TipNom.MappingName = "aNTipNom"
        Me.TipNom.NullText = ""
        Me.TipNom.Width = 75
        '
        'Status
        '
        Me.Status.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Status.Format = ""
        Me.Status.FormatInfo = Nothing
        Me.Status.HeaderText = "Sta"
        Me.Status.MappingName = "aSta"
        Me.Status.NullText = ""
        Me.Status.ReadOnly = True
        Me.Status.Width = 30
        '
        'Descrip
        '
        Me.Descrip.Format = ""
        Me.Descrip.FormatInfo = Nothing
        Me.Descrip.HeaderText = "Descripción"
        Me.Descrip.MappingName = "aDes"
        Me.Descrip.NullText = ""
        Me.Descrip.ReadOnly = True
        Me.Descrip.Width = 306
        '
        'frmNom_ConsultarNominas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(937, 668)
        Me.Controls.Add(Me.chkNoTim)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.fraFolNom)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ConsultarNominas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Consultar Nóminas"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.fraFolNom.ResumeLayout(False)
        Me.fraFolNom.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
