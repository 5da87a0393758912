Imports System.IO

Partial Public Class frmNom_ManCrearArchTransf
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNom_ManCrearArchTransf))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.CrearArch = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.Consultar = New System.Windows.Forms.ToolBarButton()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDescNom = New System.Windows.Forms.Label()
        Me.txtCve = New System.Windows.Forms.TextBox()
        Me.cmnuConNom = New System.Windows.Forms.ContextMenu()
        Me.mnuConNom = New System.Windows.Forms.MenuItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.dtpFec = New System.Windows.Forms.DateTimePicker()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.lblArch = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtArch = New System.Windows.Forms.TextBox()
        Me.lblBan = New System.Windows.Forms.Label()
        Me.lblNomBan = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmnuCla = New System.Windows.Forms.ContextMenu()
        Me.mnuConCla = New System.Windows.Forms.MenuItem()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.grdEmp = New System.Windows.Forms.DataGrid()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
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
        Me.tbaPrincipal.Size = New System.Drawing.Size(592, 28)
        Me.tbaPrincipal.TabIndex = 64
        '
        'CrearArch
        '
        Me.CrearArch.ImageIndex = 4
        Me.CrearArch.Name = "CrearArch"
        Me.CrearArch.ToolTipText = "Crear archivo transferencia"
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
        Me.Consultar.ToolTipText = "Consultar archivo transferencia"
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
        'lblDescNom
        '
        Me.lblDescNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDescNom.Location = New System.Drawing.Point(64, 24)
        Me.lblDescNom.Name = "lblDescNom"
        Me.lblDescNom.Size = New System.Drawing.Size(417, 20)
        Me.lblDescNom.TabIndex = 124
        Me.lblDescNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescNom, "Descripción de la PreNómina")
        '
        'txtCve
        '
        Me.txtCve.ContextMenu = Me.cmnuConNom
        Me.txtCve.Location = New System.Drawing.Point(8, 24)
        Me.txtCve.MaxLength = 8
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(56, 20)
        Me.txtCve.TabIndex = 0
        Me.txtCve.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCve, "Foilio de Nómina")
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
        Me.ToolTip1.SetToolTip(Me.Label11, "Foilio de Nómina")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(418, 139)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 29)
        Me.lblMsgBD.TabIndex = 116
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(481, 8)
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
        Me.dtpFec.Location = New System.Drawing.Point(481, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de Nómina")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(128, 144)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 117
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'lblArch
        '
        Me.lblArch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblArch.Location = New System.Drawing.Point(96, 24)
        Me.lblArch.Name = "lblArch"
        Me.lblArch.Size = New System.Drawing.Size(24, 20)
        Me.lblArch.TabIndex = 70
        Me.lblArch.Text = ".txt"
        Me.lblArch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblArch, "Extension")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Nombre del archivo"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Nombre del archivo transferencia al banco")
        '
        'txtArch
        '
        Me.txtArch.Location = New System.Drawing.Point(8, 24)
        Me.txtArch.MaxLength = 30
        Me.txtArch.Name = "txtArch"
        Me.txtArch.Size = New System.Drawing.Size(88, 20)
        Me.txtArch.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtArch, "Nombre del archivo transferencia al banco")
        '
        'lblBan
        '
        Me.lblBan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBan.Location = New System.Drawing.Point(128, 24)
        Me.lblBan.Name = "lblBan"
        Me.lblBan.Size = New System.Drawing.Size(32, 20)
        Me.lblBan.TabIndex = 125
        Me.lblBan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblBan, "Número de Banco de donde se retiran los fondos de la nómina")
        '
        'lblNomBan
        '
        Me.lblNomBan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomBan.Location = New System.Drawing.Point(160, 24)
        Me.lblNomBan.Name = "lblNomBan"
        Me.lblNomBan.Size = New System.Drawing.Size(409, 20)
        Me.lblNomBan.TabIndex = 126
        Me.lblNomBan.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomBan, "Nombre del Banco de donde se retiran los fondos de la nómina")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(160, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(409, 16)
        Me.Label16.TabIndex = 127
        Me.Label16.Text = "Nombre del banco"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Nombre del Banco de donde se retiran los fondos de la nómina")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(128, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 16)
        Me.Label17.TabIndex = 128
        Me.Label17.Text = "No"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Número de Banco de donde se retiran los fondos de la nómina")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 170)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(592, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 150
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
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
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 136)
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
        Me.GroupBox8.Controls.Add(Me.lblDescNom)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.txtCve)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(578, 48)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(64, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(417, 16)
        Me.Label5.TabIndex = 123
        Me.Label5.Text = "Descripción de la Nómina"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.lblNomBan)
        Me.GroupBox6.Controls.Add(Me.lblBan)
        Me.GroupBox6.Controls.Add(Me.lblArch)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.txtArch)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 80)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(578, 48)
        Me.GroupBox6.TabIndex = 148
        Me.GroupBox6.TabStop = False
        '
        'grdEmp
        '
        Me.grdEmp.CaptionText = "Empleados  en  PreNómina"
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(256, 128)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(24, 24)
        Me.grdEmp.TabIndex = 151
        Me.grdEmp.Visible = False
        '
        'frmNom_ManCrearArchTransf
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 186)
        Me.Controls.Add(Me.grdEmp)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNom_ManCrearArchTransf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Nómina - Pagos Masivos BancaNet"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


    ''' <summary>
    ''' Builds the bank transfer file for a payroll and lets the user open it afterwards. Load shows
    ''' the logo, picks the Program Files folder, connects to accounting, sets up filters while
    ''' bLoad is raised, reads the bank, then proposes a file name through Nombre_Arch. The
    ''' toolbar's create button runs Validar_CarpetaTrfBan, checks the name, runs Crear_PagEmp, then
    ''' picks a writer by strTipBan and strPagMas. The consult button runs Exhibe_reporte, which
    ''' depends on strPf from Load and on the folder layout that Validar_CarpetaTrfBan creates.
    ''' These steps share form-level fields such as strTipBan, strPathBan, strPath, strArch and
    ''' strRep.
    ''' </summary>
    Private Sub frmNom_ManCrearArchTransf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo


        ' On a 64-bit system the x86 Program Files folder is used; strPf is later the prefix of
        ' the notepad path in Exhibe_reporte.
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If


        modClaveDep = ""

        Call Conexion_a_Contabilidad()

        '--- Inicio
        bLoad = True '-- Activar bandera temporal para evitar ejecucion del click previo
        Call Inicializar_filtros()
        bLoad = False '-- Desactivar bandera temporal para permitir ejecucion del click previo
        Call Exhibe_grid()

        modStrSort = ""

        Me.Text = "Sistema de Nómina - Crear Archivo de transferencia de Nómina"
        Call Leer_Banco()
        lblNomMes.Text = modNomMes

        Call Leer_Banco()
        lblBan.Text = modCveBan '--- Número de banco de donde salen los fondos
        lblNomBan.Text = modNomBan '--- Nombre del banco

        ' Nombre_Arch runs after both Leer_Banco calls and uses the picker's date at this moment.
        ' The user can edit the proposed name in txtArch, up to its 30 characters.
        Call Nombre_Arch()
        txtArch.Text = strArch

        txtCve.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' The index counts the separator buttons too, so 2 is CrearArch and 4 is Consultar;
        ' reordering or adding toolbar buttons shifts these cases.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2 '--- Crear archivo
                Cursor.Current = Cursors.WaitCursor

                ' The folders are created before the name check, so they exist even when no file
                ' name was given.
                Call Validar_CarpetaTrfBan()

                ' The length is checked without trimming, so a name of only spaces passes here.
                ' Exhibe_reporte trims the name, so a name with leading or trailing spaces is
                ' looked up without them.
                If Len(txtArch.Text) = 0 Then
                    Beep()
                    ErrorProv.SetError(txtArch, "Debe indicar un nombre de archivo")
                    txtArch.Focus()
                    Exit Sub
                End If

                ' An empty message removes the error icon left by an earlier click without a name.
                ErrorProv.SetError(txtArch, "")

                ' Crear_PagEmp runs for every bank code, including codes that then write no file.
                Call Crear_PagEmp()

                ' Only the listed bank and strPagMas pairs write a file; codes 03, 04, 05 and 07,
                ' or any other strPagMas value, end here with no file and no message.
                Select Case strTipBan
                    Case "00" '-- Banamex
                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                                Call Crear_ArchivoTxtBmxC() '-- Depósitos a banca corporativa
                            Case "1" '-- Con pagos masivos
                                Call Crear_ArchivoTxtBmxD() '-- Dispersión de pagos masivos
                        End Select

                    ' For code 01, and for 02 and 06 below, only strPagMas "0" has a writer; "1"
                    ' writes nothing.
                    Case "01" '-- Banamex regional movimiento inmediato
                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                                Call Crear_ArchivoTxtBmr() '-- Depósitos a banca regional mov inmediato
                        End Select

                    Case "02" '-- Nacional de México
                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                                Call Crear_ArchivoTxtBan() '-- Depósitos a bancaNet Nafinsa
                        End Select

                    Case "03" '-- Banco del Bajío
                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                        End Select

                    Case "04" '-- Banco Santander Serfin
                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                        End Select

                    Case "05" '-- Scotiabank
                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                        End Select

                    Case "06" '-- Banorte
                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                                Call Crear_ArchivoTxtReg()  '-- Depósitos a banca Banorte
                        End Select

                    Case "07" '-- Bank of América

                        Select Case strPagMas
                            Case "0" '-- Sin Pagos masivos
                        End Select

                End Select

            Case 4 '--- Consultar archivo transferencia
                Call Exhibe_reporte()

        End Select

    End Sub

    Private Sub Exhibe_reporte()

        ' The first two characters of the current directory give its drive, such as "C:" from
        ' "C:\Nomina". ChDir changes the process current directory, so the Dir lookup below
        ' resolves strRep against the NominaTef folder.
        If Not Directory.Exists(Mid$(CurDir(), 1, 2) + strPathBan + "\NominaTef") Then
            MessageBox.Show("No existe el reporte.." + txtArch.Text.Trim + ".txt", "Comunicación remota", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Mid$(CurDir(), 1, 2) is read again here, before the change, so the drive is the same one
        ' that was checked.
        ChDir(Mid$(CurDir(), 1, 2) + strPathBan + "\NominaTef")

        ' strRep is a bare file name. Both Dir and notepad resolve it against the current
        ' directory set by ChDir. Notepad inherits that directory because WorkingDirectory is left
        ' empty.
        strRep = txtArch.Text.Trim + ".txt"

        ' Dir returns an empty string when nothing matches, so this stops before notepad would
        ' open a blank new file.
        If Dir(strRep) = "" Then
            MessageBox.Show("No existe el reporte.." + strRep, "Comunicación remota", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        '- Exhibe el reporte
        Try
            proLoc = New System.Diagnostics.Process
            ' strPf is filled only in Load, so this path is correct only after Load has run.
            ' strDirUti is placed between strPf and the executable name.
            proLoc.StartInfo.FileName = strPf + strDirUti + "\notepad.exe"
            proLoc.StartInfo.Arguments = strRep
            proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

            proLoc.Start()
            ' This blocks the form until the viewer is closed.
            proLoc.WaitForExit()
            proLoc.Close()

        Catch ex As Exception
            ' A failure to start the viewer, such as a missing notepad.exe, shows only the
            ' exception text and keeps the form open.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The name is rebuilt from the picker each time this is called, not from txtArch.
    ''' </summary>
    Private Sub Nombre_Arch()
        ' ddMMyyyy gives eight digits: two for the day, two for the month, then the four-digit
        ' year. CDate reads the picker text with the current culture.
        strFec = Format(CDate(dtpFec.Text), "ddMMyyyy")

        ' An unrecognized strTipBan leaves strArch with its previous value.
        Select Case strTipBan
            Case "00" '-- Banamex
                ' "Bmx" plus the eight date digits gives an 11-character name, which fits
                ' txtArch's 30-character limit. The bank codes that use the date all give 11
                ' characters the same way.
                strArch = "Bmx" + strFec

            Case "01" '-- Banamex Regional
                strArch = "Bmr" + strFec

            Case "02" '-- Nacional de Mexico
                ' This name does not use the date; the extension label changes to match this
                ' bank's layout.
                strArch = "NI" + strEmiNom + strConsec
                lblArch.Text = "alt"

            Case "03" '-- Banco del bajío
                strArch = "Hsb" + strFec

            Case "04" '-- Banco Santander Serfin
                strArch = "San" + strFec

            Case "05" '-- Scotiabank
                strArch = "Sco" + strFec

            Case "06" '-- Banorte
                strArch = "Reg" + strFec

            Case "07" '-- Bank of América
                strArch = "Baj" + strFec

        End Select

    End Sub


    ''' <summary>
    ''' Makes the bank root folder and its NominaTef subfolder on the drive of the current
    ''' directory. Exhibe_reporte later reads from that same subfolder. For a modem connection it
    ''' also makes the same pair under the server's c share.
    ''' </summary>
    Private Sub Validar_CarpetaTrfBan()

        '- Agregar directorio raiz de Banco
        strPath = Mid$(CurDir(), 1, 2) + strPathBan
        ' Creation errors are ignored, so a folder that cannot be made only shows up when the file
        ' is written.
        If Not Directory.Exists(strPath) Then
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If

        '- Agregar directorio de impresión del reporte
        strPath = Mid$(CurDir(), 1, 2) + strPathBan + "\NominaTef"
        If Not Directory.Exists(strPath) Then
            Try
                Directory.CreateDirectory(strPath)
            Catch ex As Exception
            End Try
        End If

        ' Only a modem connection also creates the folders on the server; local and online-remote
        ' connections stop after the local folders.
        Select Case modCnx '-- Tipo de conexión 
            ' Cases 0 and 2 do nothing more, and any other modCnx value falls through the same
            ' way.
            Case 0 '-- Local
            Case 2 '-- Remoto equipo local en linea con el servidor
            Case 1 '-- Remoto por medio de modem
                '-- Agregar directorio raiz de Banco en el servidor
                strPath = "\\" + modNomSvrSql + "\c" + strPathBan
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If

                '- Agregar directorio de impresión del reporte
                strPath = "\\" + modNomSvrSql + "\c" + strPathBan + "\NominaTef"
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ex As Exception
                    End Try
                End If
        End Select

    End Sub

End Class
