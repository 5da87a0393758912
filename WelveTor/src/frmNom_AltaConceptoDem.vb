' Keeps the list of concepts of the type held in strConcepto, shown in grdCdx, and lets the user
' give each one a code chosen in cmbDem. Load binds the grid and fills it from the vwCon view. A
' two-digit position typed in txtRen, or a click on a grid row, opens an entry. Enter in cmbDem,
' or btnGrabar, then writes that entry into the bound DataView only. The toolbar's save button
' sends the pending row changes to the NomCon table through dapCdx and reloads the grid.
' Form-level fields carry each row's values from the grid click to the write-back, and bolNuevoCdx
' decides whether a row is added or updated.
Partial Public Class frmNom_AltaConceptoDem

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Supplies the logo shown in PicLogo; the Load handler calls clase_ExhibeLogo before it reads
    ''' clase_imgLogo.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Connection for reading vwCon in Exhibe_Cdx and for the duplicate check in
    ''' txtRen_TextChanged. Each use ends with Close and Dispose, so the connection string is
    ''' assigned again from modstrcnnBDNom before every Open. Leer_Cdx does not open it and expects
    ''' the caller to have done so.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomPrv As New SqlClient.SqlConnection
    Dim cnnBDNomCom As New SqlClient.SqlConnection
    Dim cnnBDNomDoc As New SqlClient.SqlConnection
    ''' <summary>
    ''' Connection used by Carga_FormatoCdx and Grabar_Tabla. It is set up, opened and disposed
    ''' within each call, in the same way as cnnBDNom.
    ''' </summary>
    Dim cnnBDNomCdx As New SqlClient.SqlConnection
    Dim cnnBDNomStk As New SqlClient.SqlConnection
    Dim cnnBDNomCdxTab As New SqlClient.SqlConnection
    Dim cnnBDNomPorIva As New SqlClient.SqlConnection
    Dim cnnBDNomfolio As New SqlClient.SqlConnection

    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cnnBDCntfolio As New SqlClient.SqlConnection
    Dim cmdNomCta As New SqlClient.SqlConnection

    Dim claImpTxt As New claseImporteAtexto

    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String
    '
    Dim dapTab As New SqlClient.SqlDataAdapter
    Dim cmdTab As New SqlClient.SqlCommand
    Dim darTab As SqlClient.SqlDataReader
    Dim dasTab As New DataSet
    Dim strTab As String
    '
    Dim davCdx As New DataView
    ''' <summary>
    ''' dapCdx, dasCdx, datCdx and davCdx hold the concept list. Exhibe_Cdx and Carga_FormatoCdx
    ''' fill table tblCdx, and davCdx is its DefaultView bound to grdCdx. Grabar_Tabla gives dapCdx
    ''' insert, update and delete commands and saves the table through it.
    ''' </summary>
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader

    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim darCdx2 As SqlClient.SqlDataReader
    '
    Dim davCdxTab As New DataView
    Dim dapCdxTab As New SqlClient.SqlDataAdapter
    Dim dasCdxTab As New DataSet
    Dim datCdxTab As New DataTable
    Dim strCdxTab As String
    Dim cmdCdxTab As New SqlClient.SqlCommand
    Dim darCdxTab As SqlClient.SqlDataReader
    '
    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String
    '
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim darOpe As SqlClient.SqlDataReader
    Dim dasOpe As New DataSet
    Dim strOpe As String
    '
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Dim dasDoc As New DataSet
    Dim strDoc As String
    '
    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim darCompras As SqlClient.SqlDataReader
    Dim dasCompras As New DataSet
    Dim strCompras As String
    '
    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim darCiudades As SqlClient.SqlDataReader
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    '
    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim strIva As String
    '
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim darPorIva As SqlClient.SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Dim strPorIva As String
    '
    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim darProveedores As SqlClient.SqlDataReader
    Dim dasProveedores As New DataSet
    Dim strProveedores As String
    '
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String

    '
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    '
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    '
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand
    Dim darPol As SqlClient.SqlDataReader
    Dim strPol As String

    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String
    '

    Dim frmImp As New frmNom_ImpReportes

    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' True means the next Registra_EnGrid adds a row. A grid click sets it False, so the current
    ''' row is updated instead. Registra_EnGrid and Inicializar_camposTxt set it back to True.
    ''' </summary>
    Dim bolNuevoCdx As Boolean        'Variable para manejoo de grid
    Dim bolExisteGpo As Boolean
    ''' <summary>
    ''' Set by Leer_Cdx: True when vwCon already has a row of type strConcepto at position strRen.
    ''' txtRen_TextChanged refuses the position while it is True.
    ''' </summary>
    Dim bolExisteTab As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Holds the answer of the yes/no prompt in Exhibe_mensaje case 1. It is declared without a
    ''' type, so it holds the DialogResult as an Object for the caller to test.
    ''' </summary>
    Private Respuesta
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String = "0"
    Dim strDtip As String
    Dim strDmod As String
    Dim strMon As String        '"Sistema o Extranjero" moneda en Bco's y Prv's
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String
    ''' <summary>
    ''' Field error texts. Msg_Error fills slots 0 to 7 of the 11 slots (0 to 10).
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal

    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal

    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal

    Dim decCto As Decimal
    Dim decLimInf As Decimal
    Dim decLimSup As Decimal
    Dim decFij As Decimal
    Dim decPorc As Decimal
    ''' <summary>
    ''' Factor of the row being edited. A grid click loads it from aFac, or sets it to 1 when that
    ''' column cannot be read, and Registra_EnGrid writes it back into the row.
    ''' </summary>
    Dim decFac As Decimal

    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPes As Decimal

    Dim dr1 As DataRow
    Dim dr2 As DataRow

    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    ''' <summary>
    ''' Concept type key used in every vwCon query and in the keys built here. Load sets it to "0",
    ''' the type the grid caption calls PERCEPCIONES. aCid is this key followed by the two-digit
    ''' position.
    ''' </summary>
    Dim strConcepto As String
    ''' <summary>
    ''' Two-character folio code kept per row in aFol; it defaults to "00", and a grid click uses
    ''' "00" when the column cannot be read.
    ''' </summary>
    Dim strFol As String = "00"
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    ''' <summary>
    ''' strUni, strHab, strSue and the other code fields that start at "0" hold the codes of the
    ''' current row between grdCdx_Click and Registra_EnGrid. Asigna_Des derives their display texts
    ''' from them.
    ''' </summary>
    Dim strUni As String = "0"
    Dim strHab As String = "0"
    Dim strSue As String = "0"
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strDuni As String
    Dim strDsue As String
    Dim strDhab As String
    Dim strMod As String = "0"
    Dim strCid As String
    Dim strIngVar As String = "0"
    Dim strDingVar As String
    Dim strCon As String

    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String
    ''' <summary>
    ''' The 100-character vector stored per concept. New rows get 100 zeros; an edited row keeps the
    ''' value the grid click read.
    ''' </summary>
    Dim strVec As String
    Dim strRen As String

    Dim strPtu As String = "0"
    Dim strDptu As String

    ''' <summary>
    ''' cmbDem's selected index as two characters, stored in aDem; for example index 4 becomes "04".
    ''' strDdem holds the matching item text for aDdem.
    ''' </summary>
    Dim strDem As String
    Dim strDdem As String

    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean

    Dim strUniC As String
    Dim strSueC As String
    Dim strHabC As String
    Dim strCveC As String
    Dim strTipC As String
    Dim strModC As String
    Dim strPtuC As String
    Dim strIngC As String

    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "

    Dim cmdFolio As New SqlClient.SqlCommand
    Dim strFolio As String
    Dim intFolio As Integer '= Folio en secuencia de ingresos
    Dim intFolioCheque As Integer '= Folio de impresión de cheques/pólizas
    Dim intCRI As Integer
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 6
    ''' <summary>
    ''' Menu items with indexes 0 to intMaxOpc, which gives 7 slots; Autoriza_opcion enables or
    ''' disables the one at intJ.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' strEspOpc, strEspSue, decEspPor and decEspFij carry the row columns aEspOpc, aEspSue,
    ''' aEspPor and aEspFij. Grabar_Tabla saves them to NomCon_Opc, NomCon_Sdi, NomCon_Por and
    ''' NomCon_Fij.
    ''' </summary>
    Dim strEspOpc As String = "0"
    Dim strEspSue As String = "0"
    Dim decEspPor As Decimal
    Dim decEspFij As Decimal

#Region " Variables para el control de Registros "
    Dim claRegSeg As New claseRegistraSeguridad

#End Region

    ''' <summary>
    ''' The order of steps matters. Carga_FormatoCdx must bind the grid before Exhibe_Conceptos
    ''' loads the real rows. strConcepto must already be set when that load builds its query from
    ''' it. Inicializar_Campos resets cmbDem to index 0, so cmbDem's items must already exist when
    ''' the form loads.
    ''' </summary>
    Private Sub frmNom_AltaConceptoDem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '*******************************************
        '*          Linea de exhibición del Logo
        '*******************************************
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '*****************************************

        modClaveIns = ""

        Msg_Error()       'Inicializa mensajes de error del campo
        Inicializar_Campos()  'Inicializa los datos
        Carga_FormatoCdx()
        btnGrabar.Visible = False
        lblNomMes.Text = modNomMes
        ' Fixes the shared codes of system-defined concepts before any row is shown.
        ConceptosDefinidos_PorSistema()
        ' Must be set before Exhibe_Conceptos, because Exhibe_Cdx and Leer_Cdx filter on this key.
        strConcepto = "0"
        grdCdx.CaptionText = "Concepto  PERCEPCIONES"
        cmbTab.SelectedIndex = 0
        ' cmbTab stays on index 0, the Percepciones entry that the print case and
        ' Inhabilitar_Campos test.
        cmbTab.Enabled = False
        cmbDem.SelectedIndex = 0

        Exhibe_Conceptos()
        txtRen.Focus()
    End Sub

    Private Sub frmNom_AltaConceptoDem_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub
    ''' <summary>
    ''' Acts on the clicked button's position in the toolbar: 2 saves, 4 cancels and 6 prints.
    ''' Clicks on any other position do nothing here.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Grabar
                ' Grabar_Tabla already ends with Proceso_cancelar, so the form is cleared once
                ' more after the save returns.
                Grabar_Tabla()
                Proceso_cancelar()
                cmbTab.Focus()
            Case 4 'Cancelar
                Proceso_cancelar()
                txtRen.Focus()
            Case 6 'imprimir


                ' modRep, modMsg and modDataView are set before frmImp.ShowDialog. They pass
                ' report 61 and the current davCdx view, which includes rows recorded in the grid
                ' but not yet saved.
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                ' Index 0 gives Percepciones and index 1 Deducciones; any other index leaves
                ' strMsg and modMsg as they were.
                Select Case cmbTab.SelectedIndex.ToString
                    Case "0"
                        strMsg = "Percepciones"
                        modMsg = "PERCEPCIONES"
                    Case "1"
                        strMsg = "Deducciones"
                        modMsg = "DEDUCCIONES"
                End Select
                modRep = 61 'reporte para todos los tipos de concepto
                modDataView = davCdx
                frmImp.ShowDialog()
                cmbTab.Focus()
                Cursor.Current = Cursors.Default
                ' strTipo and strActividad are set just before the parameterless
                ' Registra_seguridad call. For example, index 0 gives the activity text "Reporte:
                ' Conceptos Percepciones  ".
                strTipo = "R"
                strActividad = "Reporte: Conceptos " & strMsg & "  "
                Registra_seguridad()
        End Select


    End Sub

    Private Sub txtRen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRen.TextChanged

        ' Acts only once both digits are present (MaxLength 2), either typed or padded by
        ' txtRen_KeyDown. For a new entry, or an edited row whose code was changed, the position is
        ' looked up within this concept type, and an existing one stops here with the error shown.
        If Len(txtRen.Text) = txtRen.MaxLength Then
            '******
            If bolNuevoCdx OrElse txtRen.Text.Trim <> davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim Then
                ' OrElse skips reading the grid for a new entry, where there may be no current
                ' row. For an edited row, typing back its own position needs no database check.
                strRen = txtRen.Text.Trim
                ' Leer_Cdx runs its query on cnnBDNom, so the connection is opened here around the
                ' call.
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()
                Leer_Cdx()
                cnnBDNom.Close()
                cnnBDNom.Dispose()
                If bolExisteTab = True Then
                    Beep()
                    ErrorProv.SetError(txtRen, "Ya existe el registro")
                    txtRen.Focus()
                    Exit Sub
                End If
            End If
            ' The position is accepted. The error is cleared, and ActivarInactivar_Registro opens
            ' the entry, which empties txtDesc and puts cmbDem back on index 0 before focus moves
            ' to it.
            ErrorProv.SetError(txtRen, "")
            txtRen.Enabled = True
            ActivarInactivar_Registro(True)
            Inhabilitar_Campos()
            Select Case cmbTab.SelectedIndex
                Case 0
                    'Percepciones
                    Select Case txtRen.Text.Trim
                        Case "01", "02", "03", "11", "12", "13", "15", "16", _
                        "17", "18"
                            txtDesc.Enabled = False
                        Case Else
                            txtDesc.Enabled = False
                    End Select
                Case 1
                    'Deducciones
                    Select Case txtRen.Text.Trim
                        Case "01", "02", "03"
                            txtDesc.Enabled = False
                        Case Else
                            txtDesc.Enabled = False
                    End Select
            End Select
            cmbDem.Focus()
        End If
    End Sub

    Private Sub txtRen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRen.KeyDown
        '**************
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRen.Text) <> 0 Then
                ' Pads the value to two digits; for example "5" becomes "05", and that change
                ' fires txtRen_TextChanged with a full-length value. A value that is already two
                ' digits gets no padding, so no change event fires.
                txtRen.Text = StrDup(2 - Len(txtRen.Text), "0") + txtRen.Text
            Else
                ' An empty position keeps focus on txtRen.
                txtRen.Focus()
            End If
        End If
    End Sub

    Private Sub txtRen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRen.KeyPress
        '*************************************************
        ' Restringe la entrada a números desde el teclado
        '*************************************************
        If e.KeyChar = ChrW(Keys.Enter) _
            Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            ' Enter, Tab and Escape are swallowed so they add nothing to the text; txtRen_KeyDown
            ' acts on Enter.
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            ' Any other character is rejected, so only digits and control keys such as Backspace
            ' reach the text.
            e.Handled = True
        End If
        '****************
    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        '****************
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter or Down moves to cmbDem, where Enter records the row.
            cmbDem.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Records the open entry in the grid only; nothing reaches the database until the toolbar
    ''' save.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click

        Proceso_Registrar()
    End Sub

    Private Sub cmbDem_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbDem.KeyDown

        ' Enter or Down in cmbDem records the row in the same way as btnGrabar.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Proceso_Registrar()
        End If

    End Sub

    ''' <summary>
    ''' Only type index 0 puts cmbDem back on its first item; index 1 leaves it unchanged.
    ''' </summary>
    Private Sub Inhabilitar_Campos()
        '******************************
        ' Inhabilita los campos de los 
        ' conceptos en el grid
        '******************************
        Select Case cmbTab.SelectedIndex.ToString
            Case "0"
                cmbDem.SelectedIndex = 0
            Case "1"

        End Select

    End Sub

    ''' <summary>
    ''' Loads the clicked row into the form-level fields, so Registra_EnGrid can write every column
    ''' back. Each column is read in its own Try. A missing or null column (DBNull cannot be
    ''' converted to String or Decimal) falls back to a default, for example aFac to 1 and aVec to
    ''' 100 zeros.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick

        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' With an empty view there is no row to read, and the click does nothing.
        If davCdx.Count > 0 Then

            ' From here on, recording updates the current row instead of adding one.
            bolNuevoCdx = False
            strClaveTab = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve").ToString.Trim
            ' When the text changes, this fires txtRen_TextChanged. bolNuevoCdx is already False
            ' and the text equals aPos, so no duplicate check runs. That handler still clears
            ' txtDesc and resets cmbDem, which is why both are set only further down.
            txtRen.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos").ToString.Trim

            Try
                strDesc = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes")
            Catch exc As Exception
                strDesc = ""
            End Try
            Try
                strUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")
            Catch exc As Exception
                strUni = "0"
            End Try
            Try
                strSue = davCdx.Item(grdCdx.CurrentRowIndex).Item("aSue")
            Catch exc As Exception
                strSue = "0"
            End Try
            Try
                strHab = davCdx.Item(grdCdx.CurrentRowIndex).Item("aHab")
            Catch exc As Exception
                strHab = "0"
            End Try
            Try
                decFac = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFac")
            Catch exc As Exception
                decFac = 1
            End Try
            Try
                strVec = davCdx.Item(grdCdx.CurrentRowIndex).Item("aVec")
            Catch exc As Exception
                strVec = StrDup(100, "0")
            End Try
            Try
                strTip = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip")
            Catch exc As Exception
                strTip = "0"
            End Try

            Try
                strFol = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol")
            Catch exc As Exception
                strFol = "00"
            End Try
            Try
                strMod = davCdx.Item(grdCdx.CurrentRowIndex).Item("aMod")
            Catch exc As Exception
                strMod = "0"
            End Try
            Try
                strPtu = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPtu")
            Catch exc As Exception
                strPtu = "0"
            End Try
            Try
                strIngVar = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIng")
            Catch exc As Exception
                strIngVar = "0"
            End Try
            Try
                strDem = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDem")
            Catch exc As Exception
                strDem = "0"
            End Try

            Try
                strEspOpc = davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspOpc")
            Catch exc As Exception
                strEspOpc = "0"
            End Try

            Try
                strEspSue = davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspSue")
            Catch exc As Exception
                strEspSue = "0"
            End Try

            Try
                decEspPor = davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspPor")
            Catch exc As Exception
                decEspPor = 0
            End Try

            Try
                decEspFij = davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspFij")
            Catch exc As Exception
                decEspFij = 0
            End Try

            txtDesc.Text = strDesc.Trim
            ' aDem is stored as two digits, so "03" becomes index 3. The stored code must be a
            ' valid index among cmbDem's items.
            cmbDem.SelectedIndex = CInt(strDem)
            grdCdx.Select(grdCdx.CurrentRowIndex) 'seleccionar en el grid
            btnGrabar.Visible = True
            ' Save and print stay disabled while a row is open; Finalizar_ProcesoRegistrar enables
            ' them again.
            ActivarInactivar_Grabar(False)
            cmbDem.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Drops the open entry. It clears the fields, sets bolNuevoCdx back to True through
    ''' Inicializar_Campos and hides btnGrabar. Rows already recorded in davCdx stay there until
    ''' they are saved or the grid is reloaded.
    ''' </summary>
    Private Sub Proceso_cancelar()
        txtRen.Enabled = True
        ActivarInactivar_Registro(False)
        cmbTab.Enabled = False
        Inicializar_Campos()
        btnGrabar.Visible = False
        txtRen.Focus()
    End Sub

    ''' <summary>
    ''' Records the open entry in davCdx, then resets the entry fields and leaves save and print
    ''' enabled.
    ''' </summary>
    Private Sub Proceso_Registrar()
        Registra_EnGrid()
        Finalizar_ProcesoRegistrar()
    End Sub

    Private Sub Finalizar_ProcesoRegistrar()
        ' Emptying txtRen does not meet the length test in txtRen_TextChanged, so no lookup runs.
        Inicializar_Registro()
        btnGrabar.Visible = False
        ActivarInactivar_Grabar(True)
        txtRen.Focus()

    End Sub

    ''' <summary>
    ''' Reloads the grid from the database for strConcepto, then fills the description columns of
    ''' the loaded rows.
    ''' </summary>
    Private Sub Exhibe_Conceptos()
        '***********************************************
        '       Proceso para obtener los conceptos
        '***********************************************
        Inicializar_Tabla()  'sólo inicializa el grid de detalle
        Exhibe_Cdx()
        ' Must follow Exhibe_Cdx, because it rewrites rows of the newly filled tblCdx.
        carga_Vista()
        txtRen.Focus()
    End Sub

    ''' <summary>
    ''' For each loaded row, turns the stored one-character codes into the texts shown in the D
    ''' columns; for example aUni "1" gives aDuni "Horas". A code outside the listed cases leaves
    ''' that column as loaded. A failure in one row is caught, so the remaining rows are still
    ''' processed.
    ''' </summary>
    Private Sub carga_Vista()
        '********************************************************
        'Exhibe los textos completos de los elementos consultados
        '********************************************************
        'Concepto
        If davCdx.Count > 0 Then
            ' Rows are taken from the table by the same index used for the view; no sort or filter
            ' is set on the view here.
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)
                    'Unidad
                    strUniC = dr1("aUni")
                    Select Case strUniC
                        Case "0"
                            dr1("aDuni") = "Dias"
                        Case "1"
                            dr1("aDuni") = "Horas"
                        Case "2"
                            dr1("aDuni") = "Unidad"
                    End Select
                    'Sueldo
                    strSueC = dr1("aSue")
                    Select Case strSueC
                        Case "0"
                            dr1("aDsue") = "Diario"
                        Case "1"
                            dr1("aDsue") = "Integrado"
                    End Select
                    'Base de cálculo
                    strHabC = dr1("aHab")
                    Select Case strHabC
                        Case "0"
                            dr1("aDhab") = "Cantidad"
                        Case "1"
                            dr1("aDhab") = "Unitario"
                        Case "2"
                            dr1("aDhab") = "Cantidad y Unitario"
                    End Select
                    'Tipo
                    strCveC = dr1("aCve")
                    Select Case strCveC
                        Case "0"
                            dr1("aDcve") = "PERCEPCIONES"
                        Case "1"
                            dr1("aDcve") = "DEDUCCIONES"
                    End Select
                    'Tipo
                    strTipC = dr1("aTip")
                    Select Case strTipC
                        Case "0"
                            dr1("aDtip") = "Valor"
                        Case "1"
                            dr1("aDtip") = "Préstamo"
                        Case "2"
                            dr1("aDtip") = "Ahorro"
                    End Select
                    'MOdificación
                    strModC = dr1("aMod")
                    Select Case strModC
                        Case "0"
                            dr1("aDmod") = "No"
                        Case "1"
                            dr1("aDmod") = "Si"
                    End Select
                    'Ptu
                    strPtuC = dr1("aPtu")
                    Select Case strPtuC
                        Case "0"
                            dr1("aDptu") = "No"
                        Case "1"
                            dr1("aDptu") = "Dias"
                        Case "2"
                            dr1("aDptu") = "Ingreso"
                        Case "3"
                            dr1("aDptu") = "Ambos"
                    End Select
                    'Ingreso variable
                    strIngC = dr1("aIng")
                    Select Case strIngC
                        Case "0"
                            dr1("aDiv") = "No"
                        Case "1"
                            dr1("aDiv") = "Si"
                    End Select
                    'Mostrar descripciones dem
                    cmbDem.SelectedIndex = dr1("aDem")
                    ' The index set just above makes cmbDem act as the lookup table. The selected
                    ' item's text becomes aDdem, and cmbDem is left on the code of the last row
                    ' processed.
                    dr1("aDdem") = cmbDem.SelectedItem.trim()
                Catch exc As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Performs the same cmbDem lookup as the end of carga_Vista, for aDdem only, and then puts
    ''' cmbDem back on its first item.
    ''' </summary>
    Private Sub Carga_ConceptosDem()
        '********************************************************
        'Exhibe los textos completos de los elementos consultados
        '********************************************************
        'Concepto

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows(intI)

                    cmbDem.SelectedIndex = dr1("aDem")
                    dr1("aDdem") = cmbDem.SelectedItem.trim()
                Catch exc As Exception
                End Try
            Next
        cmbDem.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds the display texts for the row about to be recorded from the current code fields, with
    ''' the same mappings carga_Vista applies to loaded rows. A code outside the listed cases leaves
    ''' the previous text in its field.
    ''' </summary>
    Private Sub Asigna_Des()
        '**************************************
        'Proceso para hacer corresponder
        'las descripciones indentificadoras
        'a los respectivos campos de la tabla
        '**************************************
        'Unidad
        Select Case strUni
            Case "0"
                strDuni = "Dias"
            Case "1"
                strDuni = "Horas"
            Case "2"
                strDuni = "Unidad"
        End Select
        'Sueldo
        Select Case strSue
            Case "0"
                strDsue = "Diario"
            Case "1"
                strDsue = "Integrado"
        End Select
        'Base de cálculo
        Select Case strHab
            Case "0"
                strDhab = "Cantidad"
            Case "1"
                strDhab = "Unitario"
            Case "2"
                strDhab = "Cantidad y Unitario"
        End Select

        'Tipo
        Select Case strTip
            Case "0"
                strDtip = "Valor"
            Case "1"
                strDtip = "Préstamo"
            Case "2"
                strDtip = "Ahorro"
        End Select

        'Modificar en siguiente evento
        Select Case strMod
            Case "0"
                strDmod = "No"
            Case "1"
                strDmod = "Si"
        End Select

        'Ptu
        Select Case strPtu
            Case "0"
                strDptu = "No"
            Case "1"
                strDptu = "Dias"
            Case "2"
                strDptu = "Ingreso"
            Case "3"
                strDptu = "Ambos"
        End Select

        'Ingreso variable
        Select Case strIngVar
            Case "0"
                strDingVar = "No"
            Case "1"
                strDingVar = "Si"
        End Select

        ' Writes cmbDem's index as two characters, matching the Char(2) aDem parameter: 7 gives
        ' "07", and 12 stays "12".
        strDem = StrDup(2 - Len(cmbDem.SelectedIndex.ToString.Trim), "0") + cmbDem.SelectedIndex.ToString.Trim
        ' Setting the index back from strDem keeps cmbDem on the same item, whose text then
        ' becomes strDdem.
        cmbDem.SelectedIndex = CInt(strDem)
        strDdem = cmbDem.SelectedItem.trim()


    End Sub


    ''' <summary>
    ''' Writes the open entry into davCdx only. The row states it leaves behind, Added for a new row
    ''' or Modified for an edited one, are what dapCdx.Update later turns into INSERT or UPDATE
    ''' statements.
    ''' </summary>
    Private Sub Registra_EnGrid()
        '*************************************************
        'Procesos para registrar los datos obtenidos del
        'dialogo, adicionarlos/modificarlos en el grid
        '*************************************************
        If strFolio = Nothing Then
            strFolio = ""
        End If
        ' The descriptions must be derived before either branch copies them into the row.
        Asigna_Des()
        If bolNuevoCdx Then
            '****************************************
            'Alta de Registro en el grid del Concepto
            '****************************************
            Try
                ' AddNew creates the row in the view, and EndEdit commits it to tblCdx, where it
                ' stays in the Added state until the save.
                Dim dr As DataRowView = davCdx.AddNew()

                dr.BeginEdit()
                dr("aCve") = strConcepto                           'Asignar clave de concepto
                dr("aPos") = txtRen.Text
                ' aCid is the type key followed by the position; for example "0" and "05" give
                ' "005", the three characters @aCid expects.
                dr("aCid") = strConcepto + txtRen.Text.Trim
                dr("aDes") = txtDesc.Text.Trim
                dr("aUni") = strUni.Trim
                dr("aDuni") = strDuni.Trim
                dr("aSue") = strSue.Trim
                dr("aDsue") = strDsue.Trim
                dr("aHab") = strHab.Trim
                dr("aDhab") = strDhab.Trim
                dr("aFac") = decFac
                ' A new concept always starts with a vector of 100 zeros, whatever strVec holds.
                dr("aVec") = StrDup(100, "0")
                dr("aTip") = strTip.Trim
                dr("aDtip") = strDtip.Trim
                dr("aFol") = strFol.Trim
                dr("aMod") = strMod.Trim
                dr("aDmod") = strDmod.Trim
                dr("aPtu") = strPtu.Trim
                dr("aDptu") = strDptu.Trim
                dr("aIng") = strIngVar.Trim
                dr("aDiv") = strDingVar.Trim
                dr("aDem") = strDem.Trim
                dr("aDdem") = strDdem.Trim
                dr("aEspOpc") = strEspOpc.Trim
                dr("aEspSue") = strEspSue.Trim
                dr("aEspPor") = decEspPor
                dr("aEspFij") = decEspFij

                dr.EndEdit()

            Catch exc As Exception
                ' A failure is only reported; the count and the flag reset below still run.
                MessageBox.Show(exc.Message)
            End Try
        Else
            '*************************************************************
            '**Proceso de actualizar los cambios en el registro del grid
            '*************************************************************
            Try
                ' Updates the row at the grid's current index, which grdCdx_Click loaded. Columns
                ' not shown on the form come back from the fields that the click filled.
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve") = strConcepto
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = txtRen.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCid") = strConcepto + txtRen.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes") = txtDesc.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni") = strUni.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDuni") = strDuni.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSue") = strSue.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDsue") = strDsue.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aHab") = strHab.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDhab") = strDhab.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFac") = decFac
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aVec") = strVec.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip") = strTip.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDtip") = strDtip.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol") = strFol.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aMod") = strMod.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDmod") = strDmod.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPtu") = strPtu.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDptu") = strDptu.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aIng") = strIngVar.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDiv") = strDingVar.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDem") = strDem.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDdem") = strDdem.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspOpc") = strEspOpc.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspSue") = strEspSue.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspPor") = decEspPor
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspFij") = decEspFij
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        End If
        ' Shows the number of rows in the view after the change.
        lblReg.Text = davCdx.Count.ToString
        ' The next entry counts as new unless another grid row is clicked first.
        bolNuevoCdx = True

    End Sub
    '

    Private Sub Registra_EnGridAut()
        '*************************************************
        'Procesos para registrar los datos obtenidos del
        'dialogo, adicionarlos/modificarlos en el grid
        '*************************************************
        If bolNuevoCdx Then
            '****************************************
            'Alta de Registro en el grid del Concepto
            '****************************************
            Try
                ' Unlike Registra_EnGrid, a new row here takes its position and description from
                ' strRen and strDesc rather than the text boxes. Asigna_Des is not called, so
                ' strDesc, strRen and the description fields must already be set.
                Dim dr As DataRowView = davCdx.AddNew()

                dr.BeginEdit()
                dr("aCve") = strConcepto                           'Asignar clave de concepto
                dr("aPos") = strRen
                dr("aCid") = strConcepto + strRen
                dr("aDes") = strDesc            'Asigna dato obtenido
                dr("aUni") = strUni             'Asigna dato obtenido
                dr("aDuni") = strDuni           'Asigna descripción de dato 
                dr("aSue") = strSue             'Asigna dato obtenido
                dr("aDsue") = strDsue           'Asigna descripción de dato 
                dr("aHab") = strHab             'Asigna dato obtenido
                dr("aDhab") = strDhab           'Asigna descripción de dato 
                dr("aFac") = decFac             'Asigna Factor 
                dr("aVec") = StrDup(100, "0")   'Asigna vector general 
                dr("aTip") = strTip             'Tipo de Calculo
                dr("aDtip") = strDtip           'Tipo de Calculo
                dr("aFol") = strFol
                dr("aMod") = strMod             'Modificación 
                dr("aDmod") = strDmod           'Modificación 
                dr("aPtu") = strPtu              'Ptu
                dr("aDptu") = strDptu           'Ptu
                dr("aIng") = strIngVar          'Ingreso Variable
                dr("aDiv") = strDingVar         'Ingreso Variable

                dr("aDem") = strDem
                dr("aDdem") = strDdem
                dr("aEspOpc") = strEspOpc
                dr("aEspSue") = strEspSue
                dr("aEspPor") = decEspPor
                dr("aEspFij") = decEspFij

                dr.EndEdit()

            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        Else
            '*************************************************************
            '**Proceso de actualizar los cambios en el registro del grid
            '*************************************************************
            Try
                ' The update branch reads the position and description from txtRen and txtDesc, as
                ' Registra_EnGrid does.
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCve") = strConcepto
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = txtRen.Text
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aCid") = strConcepto + txtRen.Text.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes") = txtDesc.Text.Trim            'Asigna dato obtenido
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni") = strUni.Trim            'Asigna dato obtenido
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDuni") = strDuni.Trim           'Asigna descripción de dato 
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aSue") = strSue.Trim             'Asigna dato obtenido
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDsue") = strDsue.Trim           'Asigna descripción de dato 
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aHab") = strHab.Trim            'Asigna dato obtenido
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDhab") = strDhab.Trim           'Asigna descripción de dato 
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFac") = decFac
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aVec") = strVec.Trim          'Asigna vector general
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aTip") = strTip.Trim             'Tipo de Calculo
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDtip") = strDtip.Trim           'Tipo de Calculo
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol") = strFol.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aMod") = strMod.Trim             'Modificación 
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDmod") = strDmod.Trim           'Modificación 
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPtu") = strPtu.Trim             'Ptu
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDptu") = strDptu.Trim           'Ptu
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aIng") = strIngVar.Trim             'Ingreso Variable
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDiv") = strDingVar.Trim           'Ingreso Variable

                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDem") = strDem.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDdem") = strDdem.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspOpc") = strEspOpc.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspSue") = strEspSue.Trim
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspPor") = decEspPor
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aEspFij") = decEspFij

            Catch exc As Exception
                MessageBox.Show(exc.Message)
            End Try
        End If
        lblReg.Text = davCdx.Count.ToString
        ' Goes back to adding, as Registra_EnGrid does.
        bolNuevoCdx = True

    End Sub
    ''' <summary>
    ''' Saves the pending changes in tblCdx. dapCdx.Update runs the insert command for Added rows,
    ''' the update command for Modified rows and the delete command for Deleted rows. It fills each
    ''' @ parameter from the row column named as its source.
    ''' </summary>
    Private Sub Grabar_Tabla()
        '*********************************************
        'Proceso de grabación de datos en la tabla 
        'de acuerdo al tipo de alta/actualización SQL
        '*********************************************
        strClaveTab = strConcepto + txtRen.Text  '05/08
        'Grabar Renglones del cuerpo de la tabla
        Try
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            '****************************************************************************************
            'Determinar una insert, update o delete statement, ya que se tenga establecida la conexión 
            '******************************************************************************************
            'Insertar
            Dim cmd1 As New SqlClient.SqlCommand("Insert NomCon (NomCon_Cve,NomCon_Pos,NomCon_Cid,NomCon_Des," _
            + "NomCon_Uni,NomCon_Sue,NomCon_Hab,NomCon_Fac,NomCon_Vec,NomCon_Tip," _
            + "NomCon_Fol,NomCon_Mod,NomCon_Ptu,NomCon_Ing,NomCon_Dem,NomCon_Opc,NomCon_Sdi,NomCon_Por,NomCon_Fij) " _
            + "values ('" + strConcepto + "',@aPos,@aCid,@aDes,@aUni,@aSue,@aHab,@aFac,@aVec,@aTip," _
            + "@aFol,@aMod,@aPtu,@aIng,@aDem,@aEspOpc,@aEspSue,@aEspPor,@aEspFij)")
            ' The sizes match the row values built here: two-digit positions, three-character
            ' aCid, descriptions up to 80 characters and the 100-character vector.
            cmd1.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmd1.Parameters.Add("@aCid", SqlDbType.Char, 3, "aCid")
            cmd1.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")
            cmd1.Parameters.Add("@aUni", SqlDbType.Char, 1, "aUni")
            cmd1.Parameters.Add("@aSue", SqlDbType.Char, 1, "aSue")
            cmd1.Parameters.Add("@aHab", SqlDbType.Char, 1, "aHab")
            cmd1.Parameters.Add("@aFac", SqlDbType.Decimal, 9, "aFac")
            cmd1.Parameters.Add("@aVec", SqlDbType.Char, 100, "aVec")
            cmd1.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            cmd1.Parameters.Add("@aFol", SqlDbType.Char, 2, "aFol")
            cmd1.Parameters.Add("@aMod", SqlDbType.Char, 1, "aMod")
            cmd1.Parameters.Add("@aPtu", SqlDbType.Char, 1, "aPtu")
            cmd1.Parameters.Add("@aIng", SqlDbType.Char, 1, "aIng")

            cmd1.Parameters.Add("@aDem", SqlDbType.Char, 2, "aDem")
            cmd1.Parameters.Add("@aEspOpc", SqlDbType.Char, 1, "aEspOpc")
            cmd1.Parameters.Add("@aEspSue", SqlDbType.Char, 1, "aEspSue")
            cmd1.Parameters.Add("@aEspPor", SqlDbType.Decimal, 9, "aEspPor")
            cmd1.Parameters.Add("@aEspFij", SqlDbType.Decimal, 9, "aEspFij")

            cmd1.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = cmd1
            'Actualizar
            Dim cmd2 As New SqlClient.SqlCommand("Update NomCon Set NomCon_Cve = " + _
            PreparaStr(strConcepto) + ", NomCon_Pos = @aPos, " _
            + "NomCon_Cid = @aCid, NomCon_Des = @aDes, " _
            + "NomCon_Uni = @aUni, NomCon_Sue = @aSue, " _
            + "NomCon_Hab = @aHab, NomCon_Fac = @aFac, NomCon_Vec = @aVec, NomCon_Tip = @aTip, " _
            + "NomCon_Fol = @aFol, NomCon_Mod = @aMod, " _
            + "NomCon_Ptu = @aPtu, NomCon_Ing = @aIng, " _
            + "NomCon_Dem = @aDem, " _
            + "NomCon_Opc = @aEspOpc, NomCon_Sdi = @aEspSue, NomCon_Por = @aEspPor, NomCon_Fij = @aEspFij " _
            + "Where NomCon_Con=@aCon")
            ' Each update targets the NomCon row whose NomCon_Con equals that row's aCon value as
            ' loaded from vwCon.
            cmd2.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmd2.Parameters.Add("@aCve", SqlDbType.Char, 1, "aCve")
            cmd2.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmd2.Parameters.Add("@aCid", SqlDbType.Char, 3, "aCid")
            cmd2.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")
            cmd2.Parameters.Add("@aUni", SqlDbType.Char, 1, "aUni")
            cmd2.Parameters.Add("@aSue", SqlDbType.Char, 1, "aSue")
            cmd2.Parameters.Add("@aHab", SqlDbType.Char, 1, "aHab")
            cmd2.Parameters.Add("@aFac", SqlDbType.Decimal, 9, "aFac")
            cmd2.Parameters.Add("@aVec", SqlDbType.Char, 100, "aVec")
            cmd2.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            cmd2.Parameters.Add("@aFol", SqlDbType.Char, 2, "aFol")
            cmd2.Parameters.Add("@aMod", SqlDbType.Char, 1, "aMod")
            cmd2.Parameters.Add("@aPtu", SqlDbType.Char, 1, "aPtu")
            cmd2.Parameters.Add("@aIng", SqlDbType.Char, 1, "aIng")

            cmd2.Parameters.Add("@aDem", SqlDbType.Char, 2, "aDem")
            cmd2.Parameters.Add("@aEspOpc", SqlDbType.Char, 1, "aEspOpc")
            cmd2.Parameters.Add("@aEspSue", SqlDbType.Char, 1, "aEspSue")
            cmd2.Parameters.Add("@aEspPor", SqlDbType.Decimal, 9, "aEspPor")
            cmd2.Parameters.Add("@aEspFij", SqlDbType.Decimal, 9, "aEspFij")

            cmd2.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmd2
            'Borrar
            Dim cmd3 As New SqlClient.SqlCommand("Delete NomCon Where NomCon_Con=@aCon")
            cmd3.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmd3.Connection = cnnBDNomCdx
            dapCdx.DeleteCommand = cmd3
            '*****************************************************************************************************************
            'Apply the dataadapter's update method.  This method will apply the insert, update or delete operation to the row.
            '*****************************************************************************************************************
            dapCdx.Update(dasCdx, "tblCdx") 'Aplicar las acciones del DataAdapter, Update al DataSet
            Beep()
            ' After a successful save the grid is reloaded, which replaces dasCdx and davCdx with
            ' fresh objects.
            Exhibe_Conceptos()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
        ' After a successful save the grid is reloaded from the database; then the form is
        ' cleared.
        Proceso_cancelar()
        Inicializar_Tabla()  'sólo inicializa el grid de detalle
        txtRen.Focus()

    End Sub

    ''' <summary>
    ''' Loads every vwCon row of type strConcepto, ordered by aCid, into a new dasCdx. It binds that
    ''' table's default view to grdCdx, which discards any unsaved rows of the old view.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        '******************************************************************
        'Exhibe el grid superior con los datos capturados hasta el momento
        '******************************************************************
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' PreparaStr quotes the key, so "0" becomes '0'. An empty key becomes NULL, which
            ' matches no row.
            strCdx = "SELECT * FROM vwCon WHERE aCve = " + PreparaStr(strConcepto) + " ORDER BY aCid"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx") 'Llena el DataSet con la tabla
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then 'Si existe la tabla
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView 'Definir el objeto vista de datos con la tabla
                grdCdx.DataSource = davCdx 'Definir el DataGrid con la tabla
                ' Selects the first row only when the grid reports a current row.
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' The button states are set from the row count even when the load failed.
        Botones_ImprimeModifica()
    End Sub

    ''' <summary>
    ''' Expects cnnBDNom to be open. Sets bolExisteTab when vwCon has a row of type strConcepto at
    ''' position strRen. An empty strRen is sent as NULL, which an equality test never matches, so
    ''' it counts as not existing.
    ''' </summary>
    Private Sub Leer_Cdx()
        '******************************************************************
        'Verifica si el registro capturado en la tabla de conceptos existe
        '******************************************************************
        Try
            bolExisteTab = False
            strTab = "SELECT * FROM vwCon WHERE aCve = " + PreparaStr(strConcepto) + " AND aPos = @aPos"
            cmdTab = New SqlClient.SqlCommand(strTab, cnnBDNom)
            cmdTab.Parameters.AddWithValue("@aPos", If(strRen.Trim = "", CObj(DBNull.Value), CObj(strRen.Trim)))
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader()
            If darTab.HasRows Then
                ' Reading one row is enough to decide that the position exists.
                If darTab.Read() Then
                    bolExisteTab = True
                End If
            End If
        Catch exc As Exception
            ' On a query error the message is shown and bolExisteTab stays False.
            MessageBox.Show(exc.Message)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            If darTab IsNot Nothing Then darTab.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Cancel (button 4) stays enabled in both cases; print (button 6) needs at least one row in
    ''' davCdx.
    ''' </summary>
    Private Sub Botones_ImprimeModifica()
        '**********************************************************
        'Proceso para habilitar boton de impresión y modificación
        '**********************************************************
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True 'Impresión
        Else
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the form-level dasCdx and binds davCdx to grdCdx before any concepts are loaded. Load
    ''' calls it before Exhibe_Conceptos.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        '*******************************************
        'Inicializa grid de conceptos
        'Sólo para cargar las columnas del datagrid
        '*******************************************
        strClave = StrDup(1, "9") 'Asigna una clave inválida

        Try
            'inicializar datagrid
            dasCdx.Clear() 'Limpiar el dataset
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwCon WHERE aCve  = " + PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx") 'Llena el DataSet con la tabla
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView 'Definir el objeto vista de datos con la tabla
            grdCdx.DataSource = davCdx 'Definir el DataGrid con la tabla

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()

            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Empties the position, which triggers no lookup because it is empty, and closes the entry
    ''' fields.
    ''' </summary>
    Private Sub Inicializar_Registro()
        txtRen.Enabled = True
        txtRen.Text = ""
        ActivarInactivar_Registro(False)
    End Sub
    ''' <summary>
    ''' Buttons 2 and 6 are save and print, and both follow the same flag.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Resets the text fields and bolNuevoCdx, closes the entry fields, then sets the toolbar from
    ''' the row count.
    ''' </summary>
    Private Sub Inicializar_Campos()
        '******************************************
        'Inicializa los datos de las variables y 
        'componentes en la forma 
        '******************************************
        Inicializar_camposTxt()
        txtRen.Enabled = True
        ActivarInactivar_Registro(False)  'Desactivar los botones para adición de nuevo registro
        Inicializa_Registro()
    End Sub
    Private Sub Inicializar_Tabla()
        '******************************************
        'Inicializa los datos de las variables y 
        'componentes de la tabla de conceptos
        '******************************************
        txtRen.Enabled = True
        ActivarInactivar_Registro(False)  'Desactivar los botones para adición de nuevo registro
        Inicializa_Registro()         'habilitar de acuerdo a condiciones que vengan de detalle
        txtRen.Focus()
    End Sub
    ''' <summary>
    ''' Hides btnGrabar and allows save and print only when davCdx has rows.
    ''' </summary>
    Private Sub Inicializa_Registro()
        ActivarInactivar_BotonesRegistro(False) 'Desactiva los botones de acción
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)  'habilita los botones de acción, imprimir, cancelar
        Else
            ActivarInactivar_Grabar(False) 'no habilita los botones de acción, imprimir, cancelar
        End If
    End Sub
    Private Sub Inicializar_camposTxt()
        '******************************************
        'Inicializa los datos de las variables y 
        'componentes en la forma 
        '******************************************
        txtRen.Text = ""
        Limpiar_Registro()
        lblReg.Text = ""
        ErrorProv.SetError(txtRen, "")
        ' The next recorded entry will be added as a new row.
        bolNuevoCdx = True
    End Sub
    ''' <summary>
    ''' Both fields are emptied first. txtDesc is disabled whatever bolValor is; only cmbDem follows
    ''' the flag.
    ''' </summary>
    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)
        '***********************************************************
        'Activa o Inactiva los controles que caracterizan al registro
        '***********************************************************
        Limpiar_Registro()
        txtDesc.Enabled = False
        cmbDem.Enabled = bolValor  'Activar/Desactivar captura del concepto DEM
    End Sub
    ''' <summary>
    ''' Index 0 is the default cmbDem item, so cmbDem must hold at least one item.
    ''' </summary>
    Private Sub Limpiar_Registro()
        '*********************************************************
        'Proceso para inicializar los campos captura del registro
        '*********************************************************
        txtDesc.Text = ""
        cmbDem.SelectedIndex = 0
    End Sub

    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)
        '**********************************************************************
        'Activa o Inactiva los botones de altas-bajas y actializaciones de datos
        '**********************************************************************
        btnGrabar.Visible = bolValor
    End Sub

    ''' <summary>
    ''' Applies the same row-count rule as Botones_ImprimeModifica to buttons 2, 6 and 12, so the
    ''' toolbar needs at least 13 buttons when this runs.
    ''' </summary>
    Private Sub Verifica_Botones()
        'Proceso para habilitar o no los botones dependientes 
        'Esto para impedir grabaciones vacías
        '********************************************************
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True 'Impresión
            tbaPrincipal.Buttons(12).Enabled = True 'Modificación
        Else
            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = False 'Impresión
            tbaPrincipal.Buttons(12).Enabled = False 'Modificación
        End If

    End Sub
    Private Sub Msg_Error()
        '*******************************************
        ' Inicializar mensajes de error del campo
        'Asigna los mensajes respectivos a los errores
        '*******************************************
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
    ''' Returns the value trimmed and wrapped in single quotes, with inner quotes doubled; for
    ''' example a'b gives 'a''b'. Blank or all-space input gives the unquoted word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        '*********************************************************************
        ' Complemento para Inserciones en SQL-Server 
        ' Función que verifica que no se asigne None al mandar cadenas vacías
        '*********************************************************************
        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" + strValor.Trim + "'")
        End If
        '***********
    End Function
    ''' <summary>
    ''' intMensaje 1 asks for confirmation and keeps the answer in Respuesta; 2 only informs. Any
    ''' other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        '***************************************
        'Proceso  para exhibir mensajes al 
        'usuario y obtener respuestas
        '***************************************
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub
    Private Sub Carga_controles()
    End Sub

    ''' <summary>
    ''' Reads the character of modOpciones at position intAut (1-based, as Mid counts). "1" enables
    ''' menu item intJ. Anything else, including a position past the end of the string, disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the shared codes of system-defined concepts. Percepción and deducción codes both use
    ''' "01" to "03", since positions only need to be unique within a concept type, which is how
    ''' Leer_Cdx checks them.
    ''' </summary>
    Private Sub ConceptosDefinidos_PorSistema()

        '*********************************************
        'Asignar las claves de conceptos del sistema
        '*********************************************

        modCveOrd = "01" 'Percepciones
        modCveSep = "02" 'Percepciones
        modCveHorExt = "03" 'Percepciones
        modCveAgu = "11" 'Percepciones
        modCvePtu = "12" 'Percepciones
        modCvePriDom = "13" 'Percepciones
        modCveVac = "14" 'Percepciones
        modCvePriVac = "15" 'Percepciones
        modCveIndem = "16" 'Percepciones
        modCvePriAntig = "17" 'Percepciones
        modCveComp = "18" 'Percepciones

        modCveIspt = "01" 'Deducciones
        modCveImss = "02" 'Deducciones
        modCveInfo = "03" 'Deducciones

    End Sub

End Class
