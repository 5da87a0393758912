Partial Class frmNom_ManFolios
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents mnuConCon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCon2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConCon2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConIspt As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuImss As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOrd As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConOrd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltOrd As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSep As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltSep As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuVac As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConVac As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltVac As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txtFol01 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtFol02 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol03 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol04 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol05 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol06 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol07 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol08 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol09 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol10 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFol18 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtFol17 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtFol16 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFol15 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtFol14 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFol13 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFol12 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtFol11 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtFol20 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol19 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol25 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol24 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol23 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol22 As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtFol21 As ControlTextBoxEntero.clase_TextBoxEntero

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNom_ManFolios))
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtFol01 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFol02 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol03 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol04 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol05 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol06 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol07 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol08 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol09 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol10 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol20 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol19 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol18 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol17 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol16 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol15 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol14 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol13 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol12 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtFol11 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol25 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol24 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol23 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.txtFol22 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtFol21 = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.cmnuConIspt = New System.Windows.Forms.ContextMenu
        Me.mnuConCon = New System.Windows.Forms.MenuItem
        Me.mnuAltCon = New System.Windows.Forms.MenuItem
        Me.cmnuImss = New System.Windows.Forms.ContextMenu
        Me.mnuConCon2 = New System.Windows.Forms.MenuItem
        Me.mnuAltCon2 = New System.Windows.Forms.MenuItem
        Me.cmnuOrd = New System.Windows.Forms.ContextMenu
        Me.mnuConOrd = New System.Windows.Forms.MenuItem
        Me.mnuAltOrd = New System.Windows.Forms.MenuItem
        Me.cmnuSep = New System.Windows.Forms.ContextMenu
        Me.mnuConSep = New System.Windows.Forms.MenuItem
        Me.mnuAltSep = New System.Windows.Forms.MenuItem
        Me.cmnuVac = New System.Windows.Forms.ContextMenu
        Me.mnuConVac = New System.Windows.Forms.MenuItem
        Me.mnuAltVac = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.Grabar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(462, 28)
        Me.tbaPrincipal.TabIndex = 31
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 7
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 2
        Me.Grabar.ToolTipText = "Grabar"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 200)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 32
        Me.PicLogo.TabStop = False
        '
        'txtFol01
        '
        Me.txtFol01.Location = New System.Drawing.Point(32, 32)
        Me.txtFol01.MaxLength = 8
        Me.txtFol01.Name = "txtFol01"
        Me.txtFol01.Size = New System.Drawing.Size(56, 20)
        Me.txtFol01.TabIndex = 0
        Me.txtFol01.Text = ""
        Me.txtFol01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol01, "Folio")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(32, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Folio"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Folio")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "No"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Folio")
        '
        'txtFol02
        '
        Me.txtFol02.Location = New System.Drawing.Point(32, 56)
        Me.txtFol02.MaxLength = 8
        Me.txtFol02.Name = "txtFol02"
        Me.txtFol02.Size = New System.Drawing.Size(56, 20)
        Me.txtFol02.TabIndex = 1
        Me.txtFol02.Text = ""
        Me.txtFol02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol02, "Folio")
        '
        'txtFol03
        '
        Me.txtFol03.Location = New System.Drawing.Point(32, 80)
        Me.txtFol03.MaxLength = 8
        Me.txtFol03.Name = "txtFol03"
        Me.txtFol03.Size = New System.Drawing.Size(56, 20)
        Me.txtFol03.TabIndex = 2
        Me.txtFol03.Text = ""
        Me.txtFol03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol03, "Folio")
        '
        'txtFol04
        '
        Me.txtFol04.Location = New System.Drawing.Point(32, 104)
        Me.txtFol04.MaxLength = 8
        Me.txtFol04.Name = "txtFol04"
        Me.txtFol04.Size = New System.Drawing.Size(56, 20)
        Me.txtFol04.TabIndex = 3
        Me.txtFol04.Text = ""
        Me.txtFol04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol04, "Folio")
        '
        'txtFol05
        '
        Me.txtFol05.Location = New System.Drawing.Point(32, 128)
        Me.txtFol05.MaxLength = 8
        Me.txtFol05.Name = "txtFol05"
        Me.txtFol05.Size = New System.Drawing.Size(56, 20)
        Me.txtFol05.TabIndex = 4
        Me.txtFol05.Text = ""
        Me.txtFol05.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol05, "Folio")
        '
        'txtFol06
        '
        Me.txtFol06.Location = New System.Drawing.Point(120, 32)
        Me.txtFol06.MaxLength = 8
        Me.txtFol06.Name = "txtFol06"
        Me.txtFol06.Size = New System.Drawing.Size(56, 20)
        Me.txtFol06.TabIndex = 5
        Me.txtFol06.Text = ""
        Me.txtFol06.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol06, "Folio")
        '
        'txtFol07
        '
        Me.txtFol07.Location = New System.Drawing.Point(120, 56)
        Me.txtFol07.MaxLength = 8
        Me.txtFol07.Name = "txtFol07"
        Me.txtFol07.Size = New System.Drawing.Size(56, 20)
        Me.txtFol07.TabIndex = 6
        Me.txtFol07.Text = ""
        Me.txtFol07.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol07, "Folio")
        '
        'txtFol08
        '
        Me.txtFol08.Location = New System.Drawing.Point(120, 80)
        Me.txtFol08.MaxLength = 8
        Me.txtFol08.Name = "txtFol08"
        Me.txtFol08.Size = New System.Drawing.Size(56, 20)
        Me.txtFol08.TabIndex = 7
        Me.txtFol08.Text = ""
        Me.txtFol08.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol08, "Folio")
        '
        'txtFol09
        '
        Me.txtFol09.Location = New System.Drawing.Point(120, 104)
        Me.txtFol09.MaxLength = 8
        Me.txtFol09.Name = "txtFol09"
        Me.txtFol09.Size = New System.Drawing.Size(56, 20)
        Me.txtFol09.TabIndex = 8
        Me.txtFol09.Text = ""
        Me.txtFol09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol09, "Folio")
        '
        'txtFol10
        '
        Me.txtFol10.Location = New System.Drawing.Point(120, 128)
        Me.txtFol10.MaxLength = 8
        Me.txtFol10.Name = "txtFol10"
        Me.txtFol10.Size = New System.Drawing.Size(56, 20)
        Me.txtFol10.TabIndex = 9
        Me.txtFol10.Text = ""
        Me.txtFol10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol10, "Folio")
        '
        'txtFol20
        '
        Me.txtFol20.Location = New System.Drawing.Point(296, 128)
        Me.txtFol20.MaxLength = 8
        Me.txtFol20.Name = "txtFol20"
        Me.txtFol20.Size = New System.Drawing.Size(56, 20)
        Me.txtFol20.TabIndex = 19
        Me.txtFol20.Text = ""
        Me.txtFol20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol20, "Folio")
        '
        'txtFol19
        '
        Me.txtFol19.Location = New System.Drawing.Point(296, 104)
        Me.txtFol19.MaxLength = 8
        Me.txtFol19.Name = "txtFol19"
        Me.txtFol19.Size = New System.Drawing.Size(56, 20)
        Me.txtFol19.TabIndex = 18
        Me.txtFol19.Text = ""
        Me.txtFol19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol19, "Folio")
        '
        'txtFol18
        '
        Me.txtFol18.Location = New System.Drawing.Point(296, 80)
        Me.txtFol18.MaxLength = 8
        Me.txtFol18.Name = "txtFol18"
        Me.txtFol18.Size = New System.Drawing.Size(56, 20)
        Me.txtFol18.TabIndex = 17
        Me.txtFol18.Text = ""
        Me.txtFol18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol18, "Folio")
        '
        'txtFol17
        '
        Me.txtFol17.Location = New System.Drawing.Point(296, 56)
        Me.txtFol17.MaxLength = 8
        Me.txtFol17.Name = "txtFol17"
        Me.txtFol17.Size = New System.Drawing.Size(56, 20)
        Me.txtFol17.TabIndex = 16
        Me.txtFol17.Text = ""
        Me.txtFol17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol17, "Folio")
        '
        'txtFol16
        '
        Me.txtFol16.Location = New System.Drawing.Point(296, 32)
        Me.txtFol16.MaxLength = 8
        Me.txtFol16.Name = "txtFol16"
        Me.txtFol16.Size = New System.Drawing.Size(56, 20)
        Me.txtFol16.TabIndex = 15
        Me.txtFol16.Text = ""
        Me.txtFol16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol16, "Folio")
        '
        'txtFol15
        '
        Me.txtFol15.Location = New System.Drawing.Point(208, 128)
        Me.txtFol15.MaxLength = 8
        Me.txtFol15.Name = "txtFol15"
        Me.txtFol15.Size = New System.Drawing.Size(56, 20)
        Me.txtFol15.TabIndex = 14
        Me.txtFol15.Text = ""
        Me.txtFol15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol15, "Folio")
        '
        'txtFol14
        '
        Me.txtFol14.Location = New System.Drawing.Point(208, 104)
        Me.txtFol14.MaxLength = 8
        Me.txtFol14.Name = "txtFol14"
        Me.txtFol14.Size = New System.Drawing.Size(56, 20)
        Me.txtFol14.TabIndex = 13
        Me.txtFol14.Text = ""
        Me.txtFol14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol14, "Folio")
        '
        'txtFol13
        '
        Me.txtFol13.Location = New System.Drawing.Point(208, 80)
        Me.txtFol13.MaxLength = 8
        Me.txtFol13.Name = "txtFol13"
        Me.txtFol13.Size = New System.Drawing.Size(56, 20)
        Me.txtFol13.TabIndex = 12
        Me.txtFol13.Text = ""
        Me.txtFol13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol13, "Folio")
        '
        'txtFol12
        '
        Me.txtFol12.Location = New System.Drawing.Point(208, 56)
        Me.txtFol12.MaxLength = 8
        Me.txtFol12.Name = "txtFol12"
        Me.txtFol12.Size = New System.Drawing.Size(56, 20)
        Me.txtFol12.TabIndex = 11
        Me.txtFol12.Text = ""
        Me.txtFol12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol12, "Folio")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(96, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 16)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "No"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Folio")
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.Location = New System.Drawing.Point(120, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 16)
        Me.Label23.TabIndex = 31
        Me.Label23.Text = "Folio"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Folio")
        '
        'txtFol11
        '
        Me.txtFol11.Location = New System.Drawing.Point(208, 32)
        Me.txtFol11.MaxLength = 8
        Me.txtFol11.Name = "txtFol11"
        Me.txtFol11.Size = New System.Drawing.Size(56, 20)
        Me.txtFol11.TabIndex = 10
        Me.txtFol11.Text = ""
        Me.txtFol11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol11, "Folio")
        '
        'txtFol25
        '
        Me.txtFol25.Location = New System.Drawing.Point(384, 128)
        Me.txtFol25.MaxLength = 8
        Me.txtFol25.Name = "txtFol25"
        Me.txtFol25.Size = New System.Drawing.Size(56, 20)
        Me.txtFol25.TabIndex = 24
        Me.txtFol25.Text = ""
        Me.txtFol25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol25, "Folio")
        '
        'txtFol24
        '
        Me.txtFol24.Location = New System.Drawing.Point(384, 104)
        Me.txtFol24.MaxLength = 8
        Me.txtFol24.Name = "txtFol24"
        Me.txtFol24.Size = New System.Drawing.Size(56, 20)
        Me.txtFol24.TabIndex = 23
        Me.txtFol24.Text = ""
        Me.txtFol24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol24, "Folio")
        '
        'txtFol23
        '
        Me.txtFol23.Location = New System.Drawing.Point(384, 80)
        Me.txtFol23.MaxLength = 8
        Me.txtFol23.Name = "txtFol23"
        Me.txtFol23.Size = New System.Drawing.Size(56, 20)
        Me.txtFol23.TabIndex = 22
        Me.txtFol23.Text = ""
        Me.txtFol23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol23, "Folio")
        '
        'txtFol22
        '
        Me.txtFol22.Location = New System.Drawing.Point(384, 56)
        Me.txtFol22.MaxLength = 8
        Me.txtFol22.Name = "txtFol22"
        Me.txtFol22.Size = New System.Drawing.Size(56, 20)
        Me.txtFol22.TabIndex = 21
        Me.txtFol22.Text = ""
        Me.txtFol22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol22, "Folio")
        '
        'Label34
        '
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Location = New System.Drawing.Point(360, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 16)
        Me.Label34.TabIndex = 54
        Me.Label34.Text = "No"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label34, "Folio")
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.Location = New System.Drawing.Point(384, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(56, 16)
        Me.Label35.TabIndex = 53
        Me.Label35.Text = "Folio"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label35, "Folio")
        '
        'txtFol21
        '
        Me.txtFol21.Location = New System.Drawing.Point(384, 32)
        Me.txtFol21.MaxLength = 8
        Me.txtFol21.Name = "txtFol21"
        Me.txtFol21.Size = New System.Drawing.Size(56, 20)
        Me.txtFol21.TabIndex = 20
        Me.txtFol21.Text = ""
        Me.txtFol21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFol21, "Folio")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(184, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(24, 16)
        Me.Label25.TabIndex = 64
        Me.Label25.Text = "No"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Folio")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(208, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 16)
        Me.Label26.TabIndex = 63
        Me.Label26.Text = "Folio"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Folio")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(272, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(24, 16)
        Me.Label27.TabIndex = 66
        Me.Label27.Text = "No"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Folio")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(296, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 16)
        Me.Label28.TabIndex = 65
        Me.Label28.Text = "Folio"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label28, "Folio")
        '
        'cmnuConIspt
        '
        Me.cmnuConIspt.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon, Me.mnuAltCon})
        '
        'mnuConCon
        '
        Me.mnuConCon.Index = 0
        Me.mnuConCon.Text = "&Consultar conceptos"
        '
        'mnuAltCon
        '
        Me.mnuAltCon.Index = 1
        Me.mnuAltCon.Text = "&Alta de conceptos"
        '
        'cmnuImss
        '
        Me.cmnuImss.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCon2, Me.mnuAltCon2})
        '
        'mnuConCon2
        '
        Me.mnuConCon2.Index = 0
        Me.mnuConCon2.Text = "&Consultar conceptos"
        '
        'mnuAltCon2
        '
        Me.mnuAltCon2.Index = 1
        Me.mnuAltCon2.Text = "&Alta de conceptos"
        '
        'cmnuOrd
        '
        Me.cmnuOrd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConOrd, Me.mnuAltOrd})
        '
        'mnuConOrd
        '
        Me.mnuConOrd.Index = 0
        Me.mnuConOrd.Text = "&Consultar conceptos"
        '
        'mnuAltOrd
        '
        Me.mnuAltOrd.Index = 1
        Me.mnuAltOrd.Text = "&Alta de conceptos"
        '
        'cmnuSep
        '
        Me.cmnuSep.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSep, Me.mnuAltSep})
        '
        'mnuConSep
        '
        Me.mnuConSep.Index = 0
        Me.mnuConSep.Text = "&Consultar conceptos"
        '
        'mnuAltSep
        '
        Me.mnuAltSep.Index = 1
        Me.mnuAltSep.Text = "&Alta de conceptos"
        '
        'cmnuVac
        '
        Me.cmnuVac.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConVac, Me.mnuAltVac})
        '
        'mnuConVac
        '
        Me.mnuConVac.Index = 0
        Me.mnuConVac.Text = "&Consultar conceptos"
        '
        'mnuAltVac
        '
        Me.mnuAltVac.Index = 1
        Me.mnuAltVac.Text = "&Alta de conceptos"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtFol25)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtFol24)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.txtFol23)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.txtFol22)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.txtFol21)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.txtFol20)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtFol19)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtFol18)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtFol17)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtFol16)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtFol15)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtFol14)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtFol13)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtFol12)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtFol11)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.txtFol10)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtFol09)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtFol08)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtFol07)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFol06)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtFol05)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtFol04)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtFol03)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtFol02)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtFol01)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 160)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label30.Location = New System.Drawing.Point(360, 128)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(24, 20)
        Me.Label30.TabIndex = 61
        Me.Label30.Text = "25"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Location = New System.Drawing.Point(360, 104)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(24, 20)
        Me.Label31.TabIndex = 59
        Me.Label31.Text = "24"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Location = New System.Drawing.Point(360, 80)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 20)
        Me.Label32.TabIndex = 57
        Me.Label32.Text = "23"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Location = New System.Drawing.Point(360, 56)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(24, 20)
        Me.Label33.TabIndex = 55
        Me.Label33.Text = "22"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.Location = New System.Drawing.Point(360, 32)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(24, 20)
        Me.Label36.TabIndex = 51
        Me.Label36.Text = "21"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(272, 128)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 20)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "20"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(272, 104)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 20)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "19"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(272, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 20)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "18"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(272, 56)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(24, 20)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "17"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(272, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(24, 20)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "16"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(184, 128)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(24, 20)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "15"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(184, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 20)
        Me.Label19.TabIndex = 37
        Me.Label19.Text = "14"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(184, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 20)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "13"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(184, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(24, 20)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "12"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label24.Location = New System.Drawing.Point(184, 32)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 20)
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "11"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(96, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 20)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "10"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(96, 104)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 20)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "09"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(96, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 20)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "08"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(96, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 20)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "07"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(96, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 20)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "06"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(8, 128)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 20)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "05"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 20)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "04"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 20)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "03"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 20)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "02"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "01"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmNom_ManFolios
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(462, 236)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ManFolios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Modificar Folios"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
