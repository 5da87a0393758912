''' <summary>
''' Maintains, in a grid, the rows of the NomTac table that map a classification, department,
''' income/deduction type and concept to an accounting account, and writes the grid's pending
''' changes back in one batch. On load it checks the accounting database connection, loads vwTac
''' into the DataSet dasCdx, binds its default view davCdx to grdCdx, and fills each row's
''' description columns from the payroll and accounting catalogs. Entry goes through txtCla, txtDep,
''' txtTip, txtCon and four account boxes, txtCc1 to txtCc4; each box is validated when it reaches
''' its MaxLength, and most then move focus on. Saving a row only edits davCdx in memory; the
''' toolbar's save button runs dapCdx.Update, then resets and closes the form. Many routines pass
''' data through shared fields such as strCtaContab, strClave, bLoad and the bolExiste flags, so the
''' order of calls matters.
''' </summary>
Public Class frmNom_AltaTabAplCon
#Region " Variables de conexión con Nomina "
    Dim claExhibeLogo As New claseExhibeLogo()
    ''' <summary>
    ''' Each catalog lookup has its own connection. Callers set ConnectionString, open it, call a
    ''' Leer_ routine that expects it open, then close and dispose it. Exhibe_TablaAplCon keeps the
    ''' Cla, Dep, Con and NomCta connections open for the whole grid fill.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomCla As New SqlClient.SqlConnection
    Dim cnnBDNomDep As New SqlClient.SqlConnection
    Dim cnnBDNomCon As New SqlClient.SqlConnection
    Dim cnnBDNomCdx As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    ''' <summary>
    ''' Accounting connection used by Leer_NomCta. While bLoad is True, Leer_NomCta uses it as
    ''' Exhibe_TablaAplCon left it open, instead of opening and closing it itself.
    ''' </summary>
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
#End Region
#Region " Variables para leer el catálogo de cuentas contables "
    Dim cmdNomCta As New SqlClient.SqlCommand
    ''' <summary>
    ''' Full EXEC text for one of the sp_Nom procedures; the caller sets it before Leer_NomCta runs
    ''' it.
    ''' </summary>
    Dim strNomCta As String
    ''' <summary>
    ''' Scalar result of that procedure, the account name. It is Nothing when the procedure returns
    ''' no row or the call fails.
    ''' </summary>
    Dim strCtaM123 As String
#End Region
#Region " Variables de consulta y registro a las tablas "
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String
    Dim dapCla As New SqlClient.SqlDataAdapter
    Dim cmdCla As New SqlClient.SqlCommand
    Dim darCla As SqlClient.SqlDataReader
    Dim dasCla As New DataSet
    Dim strCla As String
    Dim dapDep As New SqlClient.SqlDataAdapter
    Dim cmdDep As New SqlClient.SqlCommand
    Dim darDep As SqlClient.SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String
    Dim dapCon As New SqlClient.SqlDataAdapter
    Dim cmdCon As New SqlClient.SqlCommand
    Dim darCon As SqlClient.SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String
    Dim dapTab As New SqlClient.SqlDataAdapter
    Dim cmdTab As New SqlClient.SqlCommand
    Dim darTab As SqlClient.SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String
    ''' <summary>
    ''' View over the tblCdx table, bound to grdCdx. Grid row indexes are positions in this view,
    ''' and the update and delete commands read their key from its aCon column.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Holds tblCdx. dapCdx.Update turns the row states in it (added, modified, deleted) into
    ''' inserts, updates and deletes.
    ''' </summary>
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    '
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlClient.SqlCommand
    Dim strFolio As String
#End Region
#Region " Variables del programa "
    Dim frmImp As New frmNom_ImpReportes
    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' True means the next saved row is appended to davCdx. grdCdx_Click sets it to False so the
    ''' next save overwrites the clicked row, and Registra_EnGrid and btnBorrar_Click set it back to
    ''' True.
    ''' </summary>
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean, bolExisteTab As Boolean, bolError As Boolean, bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean, bolExistePrv As Boolean, bolExisteIns As Boolean, bolExisteCiu As Boolean
    ''' <summary>
    ''' True while the form loads. During that time the classification, department, type and concept
    ''' TextChanged handlers do nothing, and Leer_NomCta reuses the connection that
    ''' Exhibe_TablaAplCon left open.
    ''' </summary>
    Dim bolExisteCla As Boolean, bLoad As Boolean = True
    ''' <summary>
    ''' This field and bolExisteCon are Strings. Leer_Dep and Leer_Con assign False or True to them,
    ''' which become "False" and "True", and readers convert them back with CBool.
    ''' </summary>
    Dim bolExisteDep As String
    Dim bolExisteCon As String
    Dim intMensaje As Integer
    Dim intMax As Integer, Respuesta As Object, intI As Integer, intReg As Integer, intDoc As Integer
    Dim strGrupo As String, strTemporal As String, strCiu As String, strTip As String, strMon As String
    ''' <summary>
    ''' The account digits from the four boxes, joined without spaces, so its length (4, 8, 12 or
    ''' 16) tells the level reached. Carga_FormatoCdx also reuses it for the key "000"; Verifica_Cc
    ''' recomputes it before every use.
    ''' </summary>
    Dim strClave As String, strClaveTab As String, strCveTip As String
    Dim strMsg As String, MsgErr(10) As String
    Dim decLimInf As Decimal, decLimSup As Decimal, decFij As Decimal, decPorc As Decimal
    Dim strClaveCnt As String = "0001", strCtaAlm As String, strCtaIva As String, strCtaPrv As String, strCtaPrv2 As String
    Dim strTabIspt As String, strDesTip As String
    Dim strNomAlm As String, strNomIva As String, strNomPrv As String, strNomPrv2 As String
    Dim strPrm As String, strCveCon As String, strCta As String, strNom As String, strRef As String
    Dim strDesCla As String, strDesDep As String, strDesCon As String, strDesCnt As String
#End Region
#Region " Variables para la póliza contable "
    Dim decDeb As Decimal, decHab As Decimal, decDebe As Decimal, decHaber As Decimal, decDif As Decimal
    Dim decTipCam As Decimal
    ''' <summary>
    ''' Working account key in spaced form, such as "1101 0001". Many account routines overwrite it.
    ''' Verifica_Cc saves and restores it through strCtaContabAnt around parent lookups, and
    ''' strCtaContabX keeps a picked key across that call.
    ''' </summary>
    Dim strCtaContab As String, strDesc As String, strDescX As String, strCtaContabAnt As String, strCtaContabX As String
    Dim staCnx As String, strClavePol As String
    ''' <summary>
    ''' Set by Verifica_Cc. bolExisteCnt says the full key exists in CntCat; bolExisteNivInf says
    ''' the key has children one level down or was not checked. A row is saved only when the first
    ''' is True and the second is False.
    ''' </summary>
    Dim bolExisteNivInf As Boolean, bolExisteCnt As Boolean, bolExisteRegistro As Boolean
    Dim intFolio As Integer, intFolioCheque As Integer, intCRI As Integer, intAut As Integer, intJ As Integer
    ''' <summary>
    ''' Menu items subject to permission checks, in slots 1 to intMaxOpc. Carga_controles fills
    ''' them, and Autoriza_Opciones enables each one from modOpciones.
    ''' </summary>
    Dim intMaxOpc As Integer = 1, ctrlMenu(1) As MenuItem
    Dim dr1 As DataRow, dr2 As DataRow
#End Region

#Region " Cargando Catálogos "
    Dim claRegSeg As New claseRegistraSeguridad()
#End Region

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
    End Sub

#End Region

#Region " Controles de Inicio, Finalización y Menú "
    ''' <summary>
    ''' Runs a fixed sequence: logo, connection check, field reset, grid load, then permissions. The
    ''' form closes before any payroll read if the accounting interface is inactive.
    ''' </summary>
    Private Sub frmNom_AltaTabAplCon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()   '1/12/2011
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        Msg_Error()
        bLoad = True

        ' Sets modStaCnx to "0" when the test connection fails or modVecNom switches the interface
        ' off manually; in either case the form refuses to open.
        Conexion_a_Contabilidad()
        If modStaCnx = "0" Then
            MessageBox.Show("Este proceso no se permite, debido a que no hay" & Chr(13) & _
                       "conexión a la Base de Datos de Contabilidad " & modstrBDCnt, _
                       "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        Inicializar_Campos()

        ' Carga_FormatoCdx first binds the rows whose classification is '000'. Exhibe_TablaAplCon
        ' then replaces that binding with every vwTac row and fills in their descriptions.
        Carga_FormatoCdx()
        Exhibe_TablaAplCon()
        ' From here on, filling a key box triggers its catalog lookup, and Leer_NomCta opens its
        ' own connection for each call.
        bLoad = False
        btnBorrar.Visible = False
        btnGrabar.Visible = True
        lblNomMes.Text = modNomMes
        ' Carga_controles must run before Autoriza_Opciones, because Autoriza_opcion indexes
        ' ctrlMenu, which stays empty until it is filled.
        Carga_controles()
        Autoriza_Opciones()
        txtCla.Focus()
    End Sub

    Private Sub frmNom_AltaTabAplCon_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    ''' <summary>
    ''' Buttons are identified by their index in the toolbar collection. Index 2 writes every
    ''' pending grid change to NomTac, resets and closes the form; 4 abandons the row being typed; 6
    ''' prints. ActivarInactivar_Grabar switches indexes 2 and 6 together.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Grabar_Tabla shows any database error and returns normally, so the form still
                ' resets and closes after a failed write.
                Grabar_Tabla()
                Proceso_cancelar()
                Me.Close()
            Case 4      '** Cancelar
                Finalizar_ProcesoRegistrar()
                txtCla.Focus()
            Case 6
                ' Points modDataView at the grid's view and sets modStaRei and modRep, then shows
                ' the single frmImp instance modally. Afterwards it calls Registra_seguridad with
                ' strTipo "R" and a description of the report.
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                modRep = 14
                modDataView = davCdx
                frmImp.ShowDialog()
                txtCla.Focus()
                Cursor.Current = Cursors.Default
                strTipo = "R"
                strActividad = "Reporte: Tabla Para Aplicación Contable "
                Registra_seguridad()
        End Select
    End Sub

#End Region

#Region " Validaciones "

    ''' <summary>
    ''' The classification is looked up only once the box is full, so partial typing never queries.
    ''' cnnBDNomCla is opened just around Leer_Cla, which needs it open. A miss shows the error icon
    ''' and keeps focus here; a hit moves focus to the department.
    ''' </summary>
    Private Sub txtCla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCla.TextChanged
        If Not bLoad Then
            If Len(txtCla.Text) = txtCla.MaxLength Then
                strCveCla = txtCla.Text
                cnnBDNomCla.ConnectionString = modstrcnnBDNom
                cnnBDNomCla.Open()
                Leer_Cla()
                cnnBDNomCla.Close()
                cnnBDNomCla.Dispose()

                ' Set before the existence test. Because Leer_Cla clears strDesCla first, a miss
                ' also blanks the previous description.
                lblDesCla.Text = strDesCla
                If Not bolExisteCla Then
                    Beep()
                    ErrorProv.SetError(txtCla, "No existe la clasificación")
                    txtCla.Focus()
                Else
                    ErrorProv.SetError(txtCla, "")
                    txtDep.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down left-pads with zeros to three characters, so "7" becomes "007"; when that
    ''' fills the box, TextChanged runs the lookup. StrDup does not accept a negative count, so this
    ''' relies on the box holding at most three characters.
    ''' </summary>
    Private Sub txtCla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCla.KeyDown
        If ((e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down)) Then
            If Len(txtCla.Text) <> 0 Then
                txtCla.Text = StrDup((3 - Len(txtCla.Text)), "0") & txtCla.Text
            Else
                txtCla.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc characters are swallowed so they insert nothing, and every other
    ''' non-digit is rejected. Control characters such as Backspace still pass.
    ''' </summary>
    Private Sub txtCla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCla.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same flow as txtCla_TextChanged, for the department, using cnnBDNomDep. bolExisteDep holds a
    ''' String and is read through CBool.
    ''' </summary>
    Private Sub txtDep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDep.TextChanged
        If Not bLoad Then
            If Len(txtDep.Text) = txtDep.MaxLength Then
                strCveDep = txtDep.Text
                cnnBDNomDep.ConnectionString = modstrcnnBDNom
                cnnBDNomDep.Open()
                Leer_Dep()
                cnnBDNomDep.Close()
                cnnBDNomDep.Dispose()
                lblDesDep.Text = strDesDep.Trim
                If Not CBool(bolExisteDep) Then
                    Beep()
                    ErrorProv.SetError(txtDep, "No existe el departamento")
                    txtDep.Focus()
                Else
                    ErrorProv.SetError(txtDep, "")
                    txtTip.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Pads to three digits like txtCla_KeyDown, so "12" becomes "012".
    ''' </summary>
    Private Sub txtDep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyDown
        If ((e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down)) Then
            If Len(txtDep.Text) <> 0 Then
                txtDep.Text = StrDup((3 - Len(txtDep.Text)), "0") & txtDep.Text
            Else
                txtDep.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same character filter as txtCla_KeyPress.
    ''' </summary>
    Private Sub txtDep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDep.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtDep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDep.KeyUp
        ' Esc and Up arrow both step back to the previous field.
        If (e.KeyCode = Keys.Escape) Or (e.KeyCode = Keys.Up) Then
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The type is a single digit: "0" is an income (Ingreso) and "1" a deduction (Deducción).
    ''' strDesTip keeps that label for Registra_EnGrid to store in aDtip. Any other digit clears the
    ''' label and keeps focus here.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If Not bLoad Then
            If Len(txtTip.Text) = txtTip.MaxLength Then
                strCveTip = txtTip.Text
                Select Case strCveTip
                    Case "0"
                        ErrorProv.SetError(txtTip, "")
                        strDesTip = "Ingreso"
                        txtCon.Focus()
                    Case "1"
                        ErrorProv.SetError(txtTip, "")
                        strDesTip = "Deducción"
                        txtCon.Focus()
                    Case Else
                        Beep()
                        ErrorProv.SetError(txtTip, "No existe el tipo. 0=Percepciones  1=Deducciones")
                        strDesTip = ""
                        txtTip.Focus()
                        Exit Sub
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' With a one-character type the pad count 1 - Len is zero, so this changes nothing, and Enter
    ''' on an empty box just keeps focus.
    ''' </summary>
    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If ((e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down)) Then
            If Len(txtTip.Text) <> 0 Then
                txtTip.Text = StrDup((1 - Len(txtTip.Text)), "0") & txtTip.Text
            Else
                txtTip.Focus()
            End If
        End If
    End Sub

    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTip_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyUp
        If (e.KeyCode = Keys.Escape) Or (e.KeyCode = Keys.Up) Then
            txtDep.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Runs the concept lookup once the box is full. The lookup lives in Proceso_LeerCon so the
    ''' concept menu can reuse it.
    ''' </summary>
    Private Sub txtCon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCon.TextChanged
        If Not bLoad Then
            If Len(txtCon.Text) = txtCon.MaxLength Then
                '** Iniciamos: 18 de Abril de 2002
                Proceso_LeerCon()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Concepts are keyed by type and position together (NomCon_Cve and NomCon_Pos), so txtTip must
    ''' hold "0" or "1" first; otherwise focus returns to txtTip and nothing is read. On success
    ''' focus moves to the first account box.
    ''' </summary>
    Private Sub Proceso_LeerCon()
        Select Case txtTip.Text
            Case "0", "1"
                ErrorProv.SetError(txtTip, "")
                strCveTip = txtTip.Text.Trim
                strCveCon = txtCon.Text.Trim
                cnnBDNomCon.ConnectionString = modstrcnnBDNom
                cnnBDNomCon.Open()
                Leer_Con()
                cnnBDNomCon.Close()
                cnnBDNomCon.Dispose()
                lblDesCon.Text = strDesCon.Trim
                If Not CBool(bolExisteCon) Then
                    Beep()
                    ErrorProv.SetError(txtCon, "No existe el concepto")
                    txtCon.Focus()
                Else
                    ErrorProv.SetError(txtCon, "")
                    txtCc1.Focus()
                End If
            Case Else
                Beep()
                ErrorProv.SetError(txtTip, "Debe asignar un tipo. 0=Percepciones, 1=Deducciones")
                txtTip.Focus()
                Exit Sub

        End Select
    End Sub

    ''' <summary>
    ''' Pads to two digits, so "5" becomes "05", which then drives TextChanged when it fills the
    ''' box.
    ''' </summary>
    Private Sub txtCon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon.KeyDown
        If ((e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down)) Then
            If Len(txtCon.Text) <> 0 Then
                txtCon.Text = StrDup((2 - Len(txtCon.Text)), "0") & txtCon.Text
            Else
                txtCon.Focus()
            End If
        End If
    End Sub

    Private Sub txtCon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Return
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCon_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon.KeyUp
        If (e.KeyCode = Keys.Escape) Or (e.KeyCode = Keys.Up) Then
            txtTip.Focus()
        End If
    End Sub

#End Region

#Region " Llamado a los formas del catálogo "

    ''' <summary>
    ''' Shows the classification lookup, which reports the choice through modClaveCla; an empty
    ''' value means nothing was chosen. Writing the choice into txtCla lets its TextChanged handler
    ''' validate it and move focus.
    ''' </summary>
    Private Sub mnuConCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCons As New frmNom_ConsultarClasif
        frmCons.ShowDialog()
        If modClaveCla = "" Then
            txtCla.Focus()
        Else
            txtCla.Text = modClaveCla
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the classification maintenance form modally. Nothing is read back from it; focus
    ''' simply returns to txtCla.
    ''' </summary>
    Private Sub mnuAltCla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCla.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCons As New frmNom_AltaClasif
        frmCons.ShowDialog()
        txtCla.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same pattern as mnuConCla_Click, for departments, through modClaveDep.
    ''' </summary>
    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCons As New frmNom_ConsultarDeptos
        frmCons.ShowDialog()
        If modClaveDep = "" Then
            txtDep.Focus()
        Else
            txtDep.Text = modClaveDep
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltDep.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCons As New frmNom_AltaDeptos
        frmCons.ShowDialog()
        txtDep.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the concept lookup only when txtTip holds "0" or "1". Before showing the dialog it
    ''' sets modSort, modHabIngDed and modStaPre; the dialog returns the chosen position in
    ''' modCvePos.
    ''' </summary>
    Private Sub mnuConCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        Dim frmCons As frmNom_ConsultarConIngDed

        '** %%% Inicializamos 11 de Abril de 2003
        Select Case txtTip.Text
            Case "0", "1"
                '%%% Finalizamos
                Try     '%%% Cambio 15 de Enero de 2007
                    ' In this branch the text is "0" or "1", so modSort becomes 0 or 1. The Catch
                    ' falls back to 0.
                    modSort = Val(txtTip.Text)
                Catch ex As Exception
                    modSort = 0
                End Try

                ErrorProv.SetError(txtTip, "")      '%%% Cambio 1 de Junio de 2008
                modHabIngDed = 1
                modStaPre = 0
                frmCons = New frmNom_ConsultarConIngDed
                frmCons.ShowDialog()
                If modCvePos = "" Then
                    txtCon.Focus()
                Else
                    ' Proceso_LeerCon is then called directly, so the description is read even
                    ' when the text did not change and TextChanged does not fire.
                    txtCon.Text = modCvePos
                    '% Agregamos: 18 de Abril de 2010
                    Proceso_LeerCon()
                End If
            Case Else
                '%%% Inicializamos 18 de Abril de 2002
                Beep()
                ErrorProv.SetError(txtTip, "Debe asignar un tipo. 0=Percepciones, 1=Deducciones")
                txtTip.Focus()
                Exit Sub
                '%%% Finalizamos
        End Select
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub mnuAltCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCon.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCons As New frmNom_AltaConceptos
        frmCons.ShowDialog()
        txtCon.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltaCtaContab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltaCtaContab.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmCons As New frmNom_AltaCtaContab
        frmCons.ShowDialog()
        txtCon.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The account catalog returns modClaveCnt in spaced form, "XXXX XXXX XXXX XXXX". The Mid calls
    ''' take the groups at positions 1, 6, 11 and 16, and Mid yields an empty string past the end of
    ''' a shorter key: "1101 0001" fills the boxes with "1101", "0001", "" and "".
    ''' </summary>
    Private Sub mniConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConCatCta.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim frmCons As New frmNom_CatCtaDesMay
            frmCons.ShowDialog()
            If modClaveCnt = "" Then
                txtCc1.Focus()
            Else
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
                txtCc4.Text = Mid(modClaveCnt, 16, 4)
                Inicializa_MensajeCuenta()
                ' Verifica_Cc overwrites strCtaContab, so the picked key is kept in strCtaContabX
                ' and restored afterwards. Exhibe_DesCnt chooses how many levels to describe from
                ' its length.
                strCtaContab = modClaveCnt
                strCtaContabX = strCtaContab
                Verifica_Cc()

                strCtaContab = strCtaContabX
                Exhibe_DesCnt()

                btnGrabar.Focus()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Cursor.Current = Cursors.Default
    End Sub


#End Region

#Region " Control de botones "

    ''' <summary>
    ''' Deleting through the view marks a loaded row as Deleted, so Grabar_Tabla later sends a
    ''' DELETE for its aCon; a row added in this session is simply removed. Nothing reaches the
    ''' database until the toolbar save.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Finalizar_ProcesoRegistrar()
        End If
        bolNuevoCdx = True
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Proceso_Grabar()
    End Sub

    ''' <summary>
    ''' Enter or Down on the button saves the row, the same as a click.
    ''' </summary>
    Private Sub btnGrabar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnGrabar.KeyDown
        If ((e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Down)) Then
            Proceso_Grabar()
        End If
    End Sub

    ''' <summary>
    ''' Checks that the four key boxes are non-empty, in screen order, and stops at the first empty
    ''' one with an error icon and focus on it; a nonzero Len counts as True. The classification,
    ''' department and concept TextChanged handlers report whether those exist; they are not checked
    ''' again here. The account must pass Verifica_Cc.
    ''' </summary>
    Private Sub Proceso_Grabar()
        If Len(txtCla.Text) Then
            If Len(txtDep.Text) Then
                If Len(txtTip.Text) Then
                    If Len(txtCon.Text) Then
                        '** A partir de: 9 de Diciembre de 2005
                        Verifica_Cc()
                        ' Example: boxes "1101" and "0001" give strClave "11010001". The row is
                        ' saved only if "1101 0001" exists in CntCat and no 14-character key
                        ' starts with it.
                        If Len(strClave) <> 0 AndAlso bolExisteCnt AndAlso Not bolExisteNivInf Then
                            Proceso_Registrar()
                            ErrorProv.SetError(txtCla, "")
                            ErrorProv.SetError(txtDep, "")
                            ErrorProv.SetError(txtTip, "")
                            ErrorProv.SetError(txtCon, "")
                            ErrorProv.SetError(txtCc1, "")
                        Else
                            Beep()
                            ErrorProv.SetError(txtCc1, "Debe asignar una cuenta contable")
                            txtCc1.Focus()
                            Exit Sub
                        End If
                    Else
                        Beep()
                        ErrorProv.SetError(txtCon, "Debe asignar un concepto de Ingreso/Egreso")
                        txtCon.Focus()
                        Exit Sub
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtTip, "Debe asignar un tipo de Ingreso/Egreso")
                    txtTip.Focus()
                    Exit Sub
                End If
            Else
                Beep()
                ErrorProv.SetError(txtDep, "Debe asignar un Departamento")
                txtDep.Focus()
                Exit Sub
            End If
        Else    '%%% Inicializamos 5 de Abril de 2008
            Beep()
            ErrorProv.SetError(txtCla, "Debe asignar una Clasificación contable")
            txtCla.Focus()
            Exit Sub
            '%%% Finalizamos
        End If
    End Sub

    '** Exhibimos la cuenta contable:  9 de Diciembre de 2005
    Private Sub Exhibe_DesCnt()
        ' The length of the spaced key picks the depth: 4, 9, 14 and 19 characters mean one to
        ' four groups. Each Exhibe_ call overwrites lblDesCnt and strCtaContab, so the label ends
        ' with the deepest level's name. The length is read once, before those calls change
        ' strCtaContab, and any other length leaves the label untouched.
        Select Case Len(strCtaContab)
            Case 4
                Exhibe_Mayor()
            Case 9
                Exhibe_Mayor()
                Exhibe_Sub1()
            Case 14
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
            Case 19
                Exhibe_Mayor()
                Exhibe_Sub1()
                Exhibe_Sub2()
                Exhibe_Sub3()
        End Select
    End Sub

    ''' <summary>
    ''' Requires cnnBDNomCla to be open. It takes the first matching row and uses its second column
    ''' as the description. If that column cannot be read as a string, the description is blank but
    ''' the classification still counts as found. The flag and description are reset first, so a
    ''' failed query reads as not found.
    ''' </summary>
    Private Sub Leer_Cla()
        Try
            bolExisteCla = False
            strDesCla = ""
            strCla = "SELECT * FROM NomCla WHERE NomCla_Cve = " & PreparaStr(strCveCla)
            cmdCla = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            dapCla.SelectCommand = New SqlClient.SqlCommand(strCla, cnnBDNomCla)
            darCla = cmdCla.ExecuteReader
            If darCla.HasRows = True Then
                If darCla.Read() Then
                    Try
                        strDesCla = darCla.GetString(1).Trim
                    Catch ex As Exception
                        strDesCla = ""
                    End Try
                    bolExisteCla = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCla.Dispose()
            dapCla.Dispose()
            darCla.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Leer_Cla, for NomDep on cnnBDNomDep. bolExisteDep receives False or True as a
    ''' string.
    ''' </summary>
    Private Sub Leer_Dep()
        Try
            bolExisteDep = False
            strDesDep = ""
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows = True Then
                If darDep.Read() Then
                    Try
                        strDesDep = darDep.GetString(1).Trim
                    Catch ex As Exception
                        strDesDep = ""
                    End Try
                    bolExisteDep = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Matches both the type (NomCon_Cve) and the concept position (NomCon_Pos). The description is
    ''' the fifth column, index 4.
    ''' </summary>
    Private Sub Leer_Con()
        Try
            bolExisteCon = False
            strDesCon = ""
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(strCveTip) & " AND NomCon_Pos = " & PreparaStr(strCveCon)
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows = True Then
                If darCon.Read() Then
                    '% Inicializamos 18 de Abril de 2002
                    Try
                        strDesCon = darCon.GetString(4).Trim
                    Catch ex As Exception
                        strDesCon = ""
                    End Try
                    bolExisteCon = True
                End If
            End If

        Catch ex As Exception
            '** Inicializamos 18 de Abril de 2002
            MessageBox.Show(ex.Message)
            Exit Try
            '%%% Finalizamos
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
        End Try
    End Sub


#End Region

#Region " Control de Botones de Navegación "

    ''' <summary>
    ''' Loads the clicked row back into the entry boxes and sets bolNuevoCdx to False, so the next
    ''' save overwrites this row instead of adding one. Setting each box's text fires its
    ''' TextChanged lookup, which refreshes the description labels. The save and print toolbar
    ''' buttons stay disabled until Finalizar_ProcesoRegistrar runs.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then
            bolNuevoCdx = False
            txtCla.Text = davCdx(grdCdx.CurrentRowIndex).Item("aCla").ToString.Trim
            txtDep.Text = davCdx(grdCdx.CurrentRowIndex).Item("aDep").ToString.Trim
            txtTip.Text = davCdx(grdCdx.CurrentRowIndex).Item("aTip").ToString.Trim
            txtCon.Text = davCdx(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim
            strCtaContab = davCdx(grdCdx.CurrentRowIndex).Item("aCnt").ToString.Trim
            Exhibe_CtaContab()
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            ActivarInactivar_Grabar(False)
            txtCla.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Splits a spaced key into the boxes by its length: "1101 0001 0002" (14 characters) fills
    ''' txtCc1 to txtCc3 with "1101", "0001" and "0002". Filling the boxes fires their TextChanged
    ''' checks, and modClaveCnt is left holding the trimmed key. Boxes beyond the key's depth keep
    ''' whatever they held.
    ''' </summary>
    Private Sub Exhibe_CtaContab()
        modClaveCnt = strCtaContab.Trim
        Select Case Len(strCtaContab.Trim)
            Case 4
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
            Case 9
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
            Case 14
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
            Case 19
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
                txtCc4.Text = Mid(modClaveCnt, 16, 4)
        End Select
        strCtaContab = modClaveCnt
        Exhibe_DesCnt()
    End Sub

    ''' <summary>
    ''' Resets after a save: Carga_FormatoCdx rebinds the grid to the rows with classification
    ''' '000', then Inicializar_Campos clears the boxes and recomputes the button states from that
    ''' view.
    ''' </summary>
    Private Sub Proceso_cancelar()
        txtCla.Enabled = True
        ActivarInactivar_Registro(True)
        Carga_FormatoCdx()
        Inicializar_Campos()
        btnBorrar.Visible = False
        btnGrabar.Visible = True
        txtCla.Focus()
    End Sub

    ''' <summary>
    ''' Commits the boxes to davCdx in memory, then clears the entry area for the next row.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    ''' <summary>
    ''' Ends an entry or an edit: clears the boxes, hides delete, and re-enables the save and print
    ''' toolbar buttons that grdCdx_Click disabled.
    ''' </summary>
    Private Sub Finalizar_ProcesoRegistrar()
        Inicializar_Registro()
        btnBorrar.Visible = False
        btnGrabar.Visible = True
        ActivarInactivar_Grabar(True)
        txtCla.Focus()
    End Sub


#End Region

#Region " Exhibe Tablas "

    ''' <summary>
    ''' Loads every vwTac row, then opens the three payroll catalog connections and the accounting
    ''' one once for the whole loop in Carga_Cdx, rather than once per row, and closes them
    ''' afterwards. Leer_NomCta relies on cnnBDCntNomCta being open here because bLoad is still
    ''' True.
    ''' </summary>
    Private Sub Exhibe_TablaAplCon()
        Inicializar_Tabla()
        '** Exhibimos el Grid de la Tabla
        Exhibe_Cdx()

        '****** Carga de Clasificación
        cnnBDNomCla.ConnectionString = modstrcnnBDNom
        cnnBDNomCla.Open()
        '****** Carga de Departamento
        cnnBDNomDep.ConnectionString = modstrcnnBDNom
        cnnBDNomDep.Open()
        '****** Carga de Conceptos
        cnnBDNomCon.ConnectionString = modstrcnnBDNom
        cnnBDNomCon.Open()

        '****** CNT Carga de Descripción de Cuentas
        cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
        cnnBDCntNomCta.Open()

        ' **** Se cargan las descripciones de la tabla en el Grid
        Carga_Cdx()
        '****** Cierre de Clasificación
        cnnBDNomCla.Close()
        cnnBDNomCla.Dispose()
        '****** Cierre de Departamento
        cnnBDNomDep.Close()
        cnnBDNomDep.Dispose()
        '****** Cierre de Conceptos
        cnnBDNomCon.Close()
        cnnBDNomCon.Dispose()

        '****** Cierre de Descripción de Cuentas
        cnnBDCntNomCta.Close()
        cnnBDCntNomCta.Dispose()
        txtCla.Focus()
    End Sub

    ''' <summary>
    ''' Fills the description columns of each loaded row: aDcla, aDdep and aDpos from the payroll
    ''' catalogs, and aDcnt from the account name that Exhibe_CtaContab leaves in lblDesCnt. The
    ''' account boxes and label are cleared after each row, because Exhibe_CtaContab fills only as
    ''' many boxes as the key has groups. A row that raises an error is skipped silently.
    ''' </summary>
    Private Sub Carga_Cdx()
        If davCdx.Count > 0 Then
            intMax = davCdx.Count
            Parametros_ProgressBar()
            For intI = 0 To davCdx.Count - 1
                PBar1.PerformStep()
                Try
                    ' Table row i is treated as view row i. This holds while the view is neither
                    ' sorted nor filtered.
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    strCveCla = dr1("aCla")
                    Leer_Cla()
                    dr1("aDcla") = strDesCla.Trim
                    strCveDep = dr1("aDep")
                    Leer_Dep()
                    dr1("aDdep") = strDesDep.Trim
                    strCveTip = dr1("aTip")
                    strCveCon = dr1("aPos")
                    Leer_Con()
                    dr1("aDpos") = strDesCon.Trim
                    strCtaContab = dr1("aCnt")
                    Exhibe_CtaContab()

                    dr1("aDcnt") = lblDesCnt.Text.Trim
                    txtCc1.Text = ""
                    txtCc2.Text = ""
                    txtCc3.Text = ""
                    txtCc4.Text = ""
                    lblDesCnt.Text = ""

                Catch ex As Exception
                End Try
            Next
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Either appends a row through davCdx.AddNew or overwrites the grid's current row, copying
    ''' keys from the boxes and descriptions from the labels. aCnt takes strCtaContab, which
    ''' Verifica_Cc has just left as the full spaced key. bolNuevoCdx returns to True so later saves
    ''' add rows again.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx Then
            Try
                Dim drwCdx As DataRowView = davCdx.AddNew()
                drwCdx.BeginEdit()
                drwCdx("aCla") = txtCla.Text
                drwCdx("aDcla") = lblDesCla.Text.Trim
                drwCdx("aDep") = txtDep.Text
                drwCdx("aDdep") = lblDesDep.Text.Trim
                drwCdx("aTip") = txtTip.Text
                drwCdx("aDtip") = strDesTip.Trim
                drwCdx("aPos") = txtCon.Text
                drwCdx("aDpos") = lblDesCon.Text.Trim
                drwCdx("aCnt") = strCtaContab
                drwCdx("aDcnt") = lblDesCnt.Text.Trim
                drwCdx.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            Try
                davCdx(grdCdx.CurrentRowIndex).Item("aCla") = txtCla.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aDcla") = lblDesCla.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aDep") = txtDep.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aDdep") = lblDesDep.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aTip") = txtTip.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aDtip") = strDesTip.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aPos") = txtCon.Text
                davCdx(grdCdx.CurrentRowIndex).Item("aDpos") = lblDesCon.Text.Trim
                davCdx(grdCdx.CurrentRowIndex).Item("aCnt") = strCtaContab
                davCdx(grdCdx.CurrentRowIndex).Item("aDcnt") = lblDesCnt.Text.Trim
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        lblReg.Text = davCdx.Count.ToString
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Sends every pending tblCdx change to NomTac in one dapCdx.Update. Added rows are inserted;
    ''' modified and deleted rows are matched on NomTac_Con through the aCon column. The insert does
    ''' not supply NomTac_Con. Only the five key columns are written; the description columns are
    ''' for display only.
    ''' </summary>
    Private Sub Grabar_Tabla()
        strClaveTab = strTabIspt + txtCla.Text

        ' ***** Aquí comienza codigo de Archivo de Clave Cla, Dep, Tip y Con *****
        Try
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            ' *** Preparamos el insert
            Dim insCdx As New SqlClient.SqlCommand("Insert NomTac (NomTac_Cla,NomTac_Dep,NomTac_Tip,NomTac_Pos,NomTac_Cnt) values (@aCla,@aDep,@aTip,@aPos,@aCnt)")
            ' Parameter sizes follow the key widths: 3, 3, 1, 2 and 19 characters. 19 is four
            ' 4-digit groups plus three separating spaces.
            insCdx.Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
            insCdx.Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
            insCdx.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            insCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            insCdx.Parameters.Add("@aCnt", SqlDbType.Char, 19, "aCnt")
            insCdx.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = insCdx

            ' *** Preparamos el update
            Dim updCdx As New SqlClient.SqlCommand("Update NomTac Set NomTac_Cla = @aCla, NomTac_Dep = @aDep, NomTac_Tip = @aTip, NomTac_Pos = @aPos, NomTac_Cnt = @aCnt Where NomTac_Con=@aCon")
            updCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            updCdx.Parameters.Add("@aCla", SqlDbType.Char, 3, "aCla")
            updCdx.Parameters.Add("@aDep", SqlDbType.Char, 3, "aDep")
            updCdx.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            updCdx.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            updCdx.Parameters.Add("@aCnt", SqlDbType.Char, 19, "aCnt")
            updCdx.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = updCdx


            ' ***** Preparamos el delete *****
            Dim delCdx As New SqlClient.SqlCommand("Delete NomTac Where NomTac_Con=@aCon")
            delCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            delCdx.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = delCdx

            ' ***** Actualizamos la tabla *****
            dapCdx.Update(dasCdx, "tblCdx")
            Beep() '** Elemento nuevos: 11 de Noviembre del 2004
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
        ' ***** Aquí termina codigo de Archivo de Clave Cla, Dep, Tip y Con *****
        Proceso_cancelar()
        Inicializar_Tabla()
        txtCla.Focus()
    End Sub

    ''' <summary>
    ''' Loads every vwTac row, ordered by classification, department, type and concept, into a fresh
    ''' DataSet and binds its default view to the grid. lblReg shows the row count, and
    ''' Botones_ImprimeModifica enables printing only when there are rows.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strCdx = "SELECT * FROM vwTac  ORDER BY aCla, aDep, aTip, aPos"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
        Botones_ImprimeModifica()
    End Sub

    Private Sub Leer_Cdx()
        Try
            bolExisteTab = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strTab = "SELECT * FROM vwTac WHERE aCve = " & PreparaStr(strTabIspt) & " AND aPos = " & PreparaStr(txtCla.Text)
            cmdTab = New SqlClient.SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader
            If darTab.HasRows = True Then
                If darTab.Read() Then
                    bolExisteTab = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            darTab.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Botones_ImprimeModifica()
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            ' Solo se permite cancelar, imprimir se desactiva
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Clears dasCdx, refills tblCdx with only the vwTac rows whose aCla is '000', and rebinds the
    ''' grid to that table's view. As a side effect it leaves strClave as "000".
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(3, "0")
        Try
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwTac WHERE aCla  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub


#End Region

#Region " Rutina para la navegación "

    Private Sub Inicializar_Registro()
        txtCla.Enabled = True
        txtCla.Text = ""
        ActivarInactivar_Registro(True)
    End Sub

    ''' <summary>
    ''' Toolbar buttons 2 (write to the database) and 6 (print) are switched together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        txtCla.Enabled = True
        ActivarInactivar_Registro(True)
        Inicializa_Registro()
    End Sub

    Private Sub Inicializar_Tabla()
        txtCla.Enabled = True
        ActivarInactivar_Registro(True)
        Inicializa_Registro()
        txtCla.Focus()
    End Sub

    ''' <summary>
    ''' Hides delete, and enables saving and printing only when the grid view has rows.
    ''' </summary>
    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    ''' <summary>
    ''' Also sets bolNuevoCdx, so the next save adds a row.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtCla.Text = ""
        Limpiar_Registro()
        lblReg.Text = ""
        ErrorProv.SetError(txtCla, "")
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Clears the boxes first, so changing their enabled state never leaves stale text behind.
    ''' </summary>
    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        Limpiar_Registro()
        txtCla.Enabled = bolValor
        txtDep.Enabled = bolValor
        txtTip.Enabled = bolValor
        txtCon.Enabled = bolValor
        fraCtaCnt.Enabled = bolValor
    End Sub

    Private Sub Limpiar_Registro()
        txtCla.Text = ""
        lblDesCla.Text = ""
        txtDep.Text = ""
        lblDesDep.Text = ""
        txtTip.Text = ""
        txtCon.Text = ""
        lblDesCon.Text = ""
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        lblDesCnt.Text = ""
    End Sub

    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        btnBorrar.Visible = bolValor
        btnGrabar.Visible = True
    End Sub

#End Region

#Region " Rutina de Procedimientos y Funciones "
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub

    ''' <summary>
    ''' Turns a value into a quoted SQL literal for the concatenated queries. Single quotes are
    ''' doubled, then the value is trimmed and wrapped, so "a'b" becomes 'a''b'. A blank value
    ''' becomes the bare word NULL, and under SQL Server's default settings an equality test against
    ''' NULL matches no row, so a lookup with a blank key reports not found.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = _
                MessageBox.Show("Desea borrar el registro?", _
                "Aviso!", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", _
                "Opción no permitida!", MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
        End Select

    End Sub

    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltaCtaContab
    End Sub

    ''' <summary>
    ''' For each controlled menu item, sets intJ to its slot in ctrlMenu and intAut to its position
    ''' in modOpciones before calling Autoriza_opcion, which reads both fields.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 107
                    Autoriza_opcion()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' A "1" at that position enables the item. Any other character disables it, as does a position
    ''' past the end of modOpciones, where Mid returns an empty string.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

#Region " Tratandose de una Cuenta Contable "
    ''' <summary>
    ''' Once the box is full, asks sp_NomMayor for the major account's name. In VB, comparing a
    ''' String with Nothing treats an empty string as Nothing too, so an empty name also counts as
    ''' missing. Unlike the payroll boxes, this handler does not check bLoad, so it also runs when
    ''' code fills the box, for example during Carga_Cdx.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, _
                                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter or Down moves on only from a complete four-digit major account.
    ''' </summary>
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        If (e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.Down) Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the first two groups together, such as "1101 0001", through sp_NomSub. On failure
    ''' the second group is cleared.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text
            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty second group is refused, because postings are not allowed on a major
    ''' account; the message shows its name. Short input is zero-padded to four digits, so "12"
    ''' becomes "0012", which then triggers the TextChanged check. A full group moves focus to the
    ''' third box.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        Dim intLen As Integer

        If (e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.Down) Then
            intLen = Len(txtCc2.Text)
            If intLen = 0 Then
                strCtaContab = txtCc1.Text
                Leer_CtaContab()
                lblDesCnt.Text = strDesc
                MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & _
                                "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) & _
                                "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Focus()
                Exit Sub
            End If
            Select Case intLen
                Case 1, 2, 3
                    txtCc2.Text = StrDup((4 - Len(txtCc2.Text)), "0") & txtCc2.Text
                Case txtCc2.MaxLength
                    txtCc3.Focus()
            End Select
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Forces left-to-right entry: the second group cannot take focus while the first is empty.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Validates three groups together through sp_NomSubSub. On failure the third group is cleared.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                txtCc4.Focus()

            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then
            txtCc2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty third group means the account ends at the second level. Verifica_Cc then
    ''' requires it to exist and to have no third-level children before focus goes to Save. A
    ''' missing account clears the second group; one with children is refused, showing its name.
    ''' </summary>
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        Dim intLen As Integer

        If (e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.Down) Then
            intLen = Len(txtCc3.Text)
            If intLen = 0 Then
                Verifica_Cc()
                If bolExisteNivInf = False Then
                    If bolExisteCnt = True Then
                        btnGrabar.Focus()
                    Else
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                        "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc2.Text = ""
                        txtCc2.Focus()

                    End If

                Else
                    MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & _
                                    "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                                    "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc3.Focus()
                End If
            Else
                Select Case intLen
                    Case 1, 2, 3
                        txtCc3.Text = StrDup((4 - Len(txtCc3.Text)), "0") & txtCc3.Text
                    Case txtCc3.MaxLength
                        txtCc4.Focus()
                End Select
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts focus only when the first group has four characters and the second is non-empty.
    ''' Otherwise focus goes to txtCc1 if it is empty, or else to txtCc2, which is cleared when the
    ''' first group is incomplete.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            Else
                If Len(txtCc1.Text) = 4 Then
                    txtCc2.Focus()
                Else
                    txtCc2.Text = ""
                    txtCc2.Focus()
                End If
            End If
        Else
            If Len(txtCc1.Text) = 4 Then
                txtCc3.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Validates the full four-group key through sp_NomSubSubSub. On success it keeps the name in
    ''' strDesc and leaves focus here, so Enter can run the final check.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()

            If strCtaM123 <> Nothing Then
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then
            txtCc3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter on an empty fourth group checks the three-group key as a leaf before moving to Save.
    ''' Enter on a full group runs Verifica_Cc on the 16-digit key; that is the deepest level, so
    ''' the key only needs to exist, and focus stays here.
    ''' </summary>
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        Dim intLen As Integer

        If (e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.Down) Then
            intLen = Len(txtCc4.Text)
            If intLen = 0 Then
                Verifica_Cc()
                If bolExisteNivInf = False Then
                    If bolExisteCnt = True Then
                        btnGrabar.Focus()
                    Else
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, _
                        "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Text = ""
                        txtCc4.Focus()
                    End If

                Else
                    MessageBox.Show("Solo se permiten movimientos a último nivel." & Chr(13) & _
                                    "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                                    "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc4.Focus()
                End If
            Else
                Select Case intLen
                    Case 1, 2, 3
                        txtCc4.Text = StrDup((4 - Len(txtCc4.Text)), "0") & txtCc4.Text
                    Case txtCc4.MaxLength
                        Verifica_Cc()
                End Select
            End If

        End If
    End Sub


    ''' <summary>
    ''' Same filter as the other boxes, but accepted characters are also passed to the form's
    ''' OnKeyPress, which raises the form's own KeyPress event.
    ''' </summary>
    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' When the third group is empty, sends focus back to the first empty earlier group: txtCc1,
    ''' txtCc2 or txtCc3.
    ''' </summary>
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the EXEC text in strNomCta and keeps the first column of the first row in strCtaM123,
    ''' which stays Nothing when there is no row or the call fails. While bLoad is True the
    ''' connection is neither opened nor closed here, because Exhibe_TablaAplCon holds it open for
    ''' the whole grid fill.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            strCtaM123 = Nothing
            If Not bLoad Then
                cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
                cnnBDCntNomCta.Open()
            End If
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            strCtaM123 = cmdNomCta.ExecuteScalar()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdNomCta.Dispose()
            If Not bLoad Then
                cnnBDCntNomCta.Close()
                cnnBDCntNomCta.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Exact lookup of strCtaContab in CntCat. bolExisteCnt and strDesc (the second column) come
    ''' from the first row. Both are reset first, so a failed query reads as not found.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows = True Then
                If darCuenta.Read() Then
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether the typed account may be used. The digit count picks the level: for 8 and 12
    ''' digits it queries CntCat for keys of the next length that start with this one, and 16 digits
    ''' is the last level. Parent levels are looked up only to show their names, with strCtaContab
    ''' saved and restored around each lookup. Any other length leaves bolExisteNivInf True, so the
    ''' key cannot be saved.
    ''' </summary>
    Private Sub Verifica_Cc()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        ' With no digits at all it returns at once and leaves both flags as the previous check set
        ' them. Proceso_Grabar covers this by also requiring a non-empty strClave.
        If Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If
        Agregar_espacios()

        ' *** Inicializamos ***
        Inicializa_MensajeCuenta()
        bolExisteNivInf = True

        ' Example with 12 digits, "110100010002": strCtaContab is "1101 0001 0002". The names of
        ' "1101" and "1101 0001" are shown, then any 19-character key beginning "1101 0001 0002"
        ' makes bolExisteNivInf True.
        Select Case Len(strClave)
            Case 8
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesCnt.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' Compares the first nine characters, which form the spaced two-group key, and
                ' requires the length of a three-group key. The length literal also goes through
                ' PreparaStr, so it reaches the query quoted.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Leer_NivelInf()
            Case 12
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesCnt.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblDesCnt.Text = strDesc
                strCtaContab = strCtaContabAnt
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Leer_NivelInf()
            Case 16
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblDesCnt.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblDesCnt.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                lblDesCnt.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' A four-group key has no deeper level, so no child query runs.
                bolExisteNivInf = False
        End Select
        ' The final lookup on the full key sets bolExisteCnt and puts its name in the label,
        ' overwriting the parents' names.
        Leer_CtaContab()
        lblDesCnt.Text = strDesc
    End Sub

    ''' <summary>
    ''' Rebuilds the spaced form of the account from the joined digits, putting a space after each
    ''' group of four, so "11010001" becomes "1101 0001". Lengths 1, 2 and 4 keep up to the first
    ''' four characters; any other length, such as 3 or 5, leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = (txtCc1.Text.Trim & txtCc2.Text.Trim & txtCc3.Text.Trim & txtCc4.Text.Trim).Trim
        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select
    End Sub


    Private Sub Inicializa_MensajeCuenta()

    End Sub

    ''' <summary>
    ''' Runs the child query in strNivInf and sets bolExisteNivInf when it returns any row. If the
    ''' query fails, the flag is left False after the error message.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows = True Then

                bolExisteNivInf = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each Exhibe_ routine rebuilds the key from the boxes up to its own level, asks the matching
    ''' sp_Nom procedure for the name, and shows it in lblDesCnt, or blanks the label when nothing
    ''' comes back.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> Nothing Then
            lblDesCnt.Text = strCtaM123.Trim
        Else
            lblDesCnt.Text = ""
        End If
    End Sub
    Private Sub Exhibe_Sub1()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text
        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> Nothing Then
            lblDesCnt.Text = strCtaM123.Trim
        Else
            lblDesCnt.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub2()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> Nothing Then
            lblDesCnt.Text = strCtaM123.Trim
        Else
            lblDesCnt.Text = ""
        End If
    End Sub

    Private Sub Exhibe_Sub3()
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()

        If strCtaM123 <> Nothing Then
            lblDesCnt.Text = strCtaM123.Trim
        Else
            lblDesCnt.Text = ""
        End If
    End Sub
#End Region

#Region " Conexión a Contabilidad "
    ''' <summary>
    ''' Decides whether the accounting interface is active. A failed test connection, or a "0" as
    ''' the tenth character of modVecNom (switched off manually in parameters), sets staCnx to "0",
    ''' and the result goes into modStaCnx for Load to check. The manual switch changes only the
    ''' label, the tooltip and staCnx; modIntCnx keeps the value from the connection test.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
        End If
        If Mid(modVecNom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red  '%%% Inicializamos 20 de Mayo de 2008
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión." '%%% Finalizamos 20 de Mayo de 2008
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                                "La conexión a la Base de Datos está " & Chr(13) & _
                                "inactivada en forma manual." & Chr(13) & _
                                "Opción en parámetros.")
            staCnx = "0"
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Returns an empty string when cnnBDCnt is already open or can be opened, otherwise the
    ''' exception's message. After a test open, the Finally block closes and disposes the
    ''' connection, so the test leaves nothing open.
    ''' </summary>
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows = True Then
                If darCnt.Read() Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

#End Region

#Region " Subrutinas para el Progress Bar "
    ''' <summary>
    ''' Sizes PBar1 to intMax steps of one, so Carga_Cdx's single PerformStep per row fills the bar
    ''' exactly at the last row.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

#End Region
#End Region

End Class
