' Shows the rows of one ISPT table, chosen by period in a combo box, in a grid, and can pass those
' rows to a report dialog. On load the grid is first bound to the rows of vwTab whose aCve is
' "00", so it has its columns before any period is chosen. Selecting the monthly entry then raises
' the combo's change event, which reloads the grid from vwTab filtered by a period code and
' ordered by aInf. The shared DataView davCdx is what the grid shows, what a grid click reads the
' current row from, and what the print button hands on through modDataView. Query text is built by
' concatenation, with PreparaStr quoting each value.
Imports System.Data.SqlClient

Public Class frmNom_ConsultarTablasIspt
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#Region " Declaraciones "
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDNom As New SqlClient.SqlConnection, cnnBDNomPrv As New SqlClient.SqlConnection, cnnBDNomCom As New SqlClient.SqlConnection
    Private cnnBDNomDoc As New SqlClient.SqlConnection, cnnBDNomCdx As New SqlClient.SqlConnection, cnnBDNomStk As New SqlClient.SqlConnection
    Private cnnBDNomCdxTab As New SqlClient.SqlConnection
    Private cnnBDNomPorIva As New SqlClient.SqlConnection, cnnBDNomfolio As New SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    Private dapCnt As New SqlClient.SqlDataAdapter, dasCnt As New DataSet, darCnt As SqlClient.SqlDataReader
    Private cmdCnt As New SqlClient.SqlCommand, davCnt As New DataView, strCnt As String
    Private dapTab As New SqlClient.SqlDataAdapter, cmdTab As New SqlClient.SqlCommand
    Private darTab As SqlClient.SqlDataReader, dasTab As New DataSet, strTab As String
    Private davCdx As New DataView, dapCdx As New SqlClient.SqlDataAdapter, dasCdx As New DataSet
    Private datCdx As New DataTable, strCdx As String, cmdCdx As New SqlClient.SqlCommand, darCdx As SqlClient.SqlDataReader
    Private davCdx2 As New DataView, dapCdx2 As New SqlClient.SqlDataAdapter, dasCdx2 As New DataSet
    Private datCdx2 As New DataTable, strCdx2 As String, cmdCdx2 As New SqlClient.SqlCommand, darCdx2 As SqlClient.SqlDataReader
    Private davCdxTab As New DataView, dapCdxTab As New SqlClient.SqlDataAdapter, dasCdxTab As New DataSet
    Private datCdxTab As New DataTable, strCdxTab As String, cmdCdxTab As New SqlClient.SqlCommand, darCdxTab As SqlClient.SqlDataReader
    Private dapAlm As New SqlClient.SqlDataAdapter, cmdAlm As New SqlClient.SqlCommand
    Private darAlm As SqlClient.SqlDataReader, dasAlm As New DataSet, strAlm As String
    Private dapOpe As New SqlClient.SqlDataAdapter, cmdOpe As New SqlClient.SqlCommand
    Private darOpe As SqlClient.SqlDataReader, dasOpe As New DataSet, strOpe As String
    Private dapDoc As New SqlClient.SqlDataAdapter, cmdDoc As New SqlClient.SqlCommand
    Private darDoc As SqlClient.SqlDataReader, dasDoc As New DataSet, strDoc As String
    Private dapCompras As New SqlClient.SqlDataAdapter, cmdCompras As New SqlClient.SqlCommand
    Private darCompras As SqlClient.SqlDataReader, dasCompras As New DataSet, strCompras As String
    Private dapCiudades As New SqlClient.SqlDataAdapter, darCiudades As SqlClient.SqlDataReader
    Private cmdCiudades As New SqlClient.SqlCommand, strCiudades As String, strDatos As String, cmdDatos As New SqlClient.SqlCommand
    Private cmdIva As New SqlClient.SqlCommand, darIva As SqlClient.SqlDataReader, dasIva As New DataSet
    Private dapIva As New SqlClient.SqlDataAdapter, strIva As String
    Private cmdPorIva As New SqlClient.SqlCommand, darPorIva As SqlClient.SqlDataReader, dasPorIva As New DataSet
    Private dapPorIva As New SqlClient.SqlDataAdapter, strPorIva As String
    Private dapProveedores As New SqlClient.SqlDataAdapter, cmdProveedores As New SqlClient.SqlCommand
    Private darProveedores As SqlClient.SqlDataReader, dasProveedores As New DataSet, strProveedores As String
    Private dapSel As New SqlClient.SqlDataAdapter, cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader, dasSel As New DataSet, datSel As New DataTable
    Private davSel As New DataView, strSel As String
    Private dapGpo As New SqlClient.SqlDataAdapter, cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader, dasGpo As New DataSet, strGpo As String
    Dim frmImp As New frmNom_ImpReportes
    Private bolExisteDoc, bolNuevoCdx, bolExisteGpo, bolExisteTab, bolError As Boolean
    Private bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns As Boolean, bolExisteCiu As Boolean
    Private intMensaje As Integer, Respuesta As Object, intI As Integer, intReg, intDoc As Integer
    Private strGrupo, strTemporal, strCiu, strTip, strMon As String, strClave As String, strClaveTab As String
    ''' <summary>
    ''' MsgErr has eleven slots, but Msg_Error fills only indexes 0 to 7.
    ''' </summary>
    Private strMsg As String, MsgErr(10) As String, strZfac As String = "ZFACTURA", ctrlSel(10) As CheckBox
    Private intMax As Integer = 10, strMax As String = "010"
    Private decIva, decPiv, decTca, decCan, decUni, decExt, decTotSub, decTotIva As Decimal, decTotTot As Decimal
    Private decCto, decLimInf, decLimSup, decFij, decPorc As Decimal, strTabIva As String, strTiv As String
    Private strFechaG As String, decPorIva, decTem, decIvaIns, decMin, decMax As Decimal, decPes As Decimal = 0
    Dim dr1, dr2 As DataRow
    Private strCtaAlm, strCtaIva, strCtaPrv, strCtaPrv2 As String
    Private strTabIspt, strNomAlm, strNomIva As String, strNomPrv, strNomPrv2 As String
    Private strPrm As String, strCta As String, strNom As String, strRef As String, strCon As String
    Private decDeb, decHab As Decimal, decDebe, decHaber, decDif, decTipCam As Decimal
    Private cnnBDCnt As New SqlClient.SqlConnection, cnnBDCnt2 As New SqlClient.SqlConnection
    Private cnnBDCntCdx As New SqlClient.SqlConnection, cnnBDCntNomCta As New SqlClient.SqlConnection
    Private cnnBDCntfolio As New SqlConnection, cmdNomCta As New SqlClient.SqlConnection, strNomCta As String
    Private strCtaM123 As String, strCtaContab As String, strDesc As String, strDescX As String
    Private strCtaContabAnt As String, strCtaContabX As String, strClavePol As String
    Private bolExisteNivInf, bolExisteCnt, bolExisteRegistro As Boolean
    Private dapCuenta As New SqlClient.SqlDataAdapter, cmdCuenta As New SqlClient.SqlCommand
    Private darCuenta As SqlClient.SqlDataReader, strCuenta As String
    Private dapPol As New SqlClient.SqlDataAdapter, cmdPol As New SqlClient.SqlCommand
    Private darPol As SqlClient.SqlDataReader, strPol As String
    Private dapNivInf As New SqlClient.SqlDataAdapter, cmdNivInf As New SqlClient.SqlCommand
    Private darNivInf As SqlClient.SqlDataReader, strNivInf As String
    Private strIncFolio As String = "EXEC dbo.sp_FolioOco ", cmdFolio As New SqlClient.SqlCommand
    Private strFolio As String, intFolio, intFolioCheque, intCRI As Integer, intAut, intJ As Integer, intMaxOpc As Integer = 6
    ''' <summary>
    ''' intMaxOpc is 6, so ctrlMenu has indexes 0 to 6; Carga_controles fills 1 to 6 and leaves slot
    ''' 0 empty.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As MenuItem, claRegSeg As New claseRegistraSeguridad
#End Region

    ''' <summary>
    ''' Load runs Carga_FormatoCdx before setting SelectedIndex, so the grid has its columns bound
    ''' before the change event loads real rows.
    ''' </summary>
    Private Sub frmNom_ConsultarTablasIspt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        Call Msg_Error()
        Call Carga_FormatoCdx()
        lblNomMes.Text = modNomMes
        ' Setting SelectedIndex to a new value raises cmbTab_SelectedIndexChanged, which loads the
        ' monthly table, code "30".
        cmbTab.SelectedIndex = 3
        cmbTab.Focus()
    End Sub

    Private Sub frmNom_ConsultarTablasIspt_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim strControl As String
        ' Only the toolbar button at index 2 is handled; clicks on any other button do nothing.
        If tbaPrincipal.Buttons.IndexOf(e.Button) = 2 Then
            Cursor.Current = Cursors.WaitCursor
            modStaRei = ""
            Dim intTab As Integer = cmbTab.SelectedIndex
            strControl = intTab.ToString
            ' Maps the combo index to the period label; an index outside 0 to 4 leaves strMsg and
            ' modMsg with their previous values.
            Select Case strControl
                Case "0" : strMsg = "Semanal" : modMsg = "SEMANAL"
                Case "1" : strMsg = "Decenal" : modMsg = "DECENAL"
                Case "2" : strMsg = "Quincenal" : modMsg = "QUINCENAL"
                Case "3" : strMsg = "Mensual" : modMsg = "MENSUAL"
                Case "4" : strMsg = "Anual" : modMsg = "ANUAL"
            End Select
            ' These module-level values are set before the dialog opens. ShowDialog is modal, so
            ' focus, the cursor reset and the security record below run only after the report form
            ' closes.
            modRep = 10 'Ispt
            modDataView = davCdx
            frmImp.ShowDialog()
            cmbTab.Focus()
            Cursor.Current = Cursors.Default
            'Registra seguridad
            strTipo = "R" : strActividad = "Reporte: Tabla Ispt " & strMsg & "  "
            Registra_seguridad()
        End If
    End Sub

    ''' <summary>
    ''' Each combo index selects a period code used as aTab in the query: 0 gives "07", 1 gives
    ''' "10", 2 gives "15", 3 gives "30" and 4 gives "12". For example, choosing Quincenal loads the
    ''' rows with aTab = '15'. Any exception raised here is swallowed.
    ''' </summary>
    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        Try
            Dim intTab As Integer = cmbTab.SelectedIndex
            Select Case intTab.ToString
                Case "0" : strTabIspt = "07" : grdCdx.CaptionText = "Tabla  de  ISPT  SEMANAL"
                Case "1" : strTabIspt = "10" : grdCdx.CaptionText = "Tabla  de  ISPT  DECENAL"
                Case "2" : strTabIspt = "15" : grdCdx.CaptionText = "Tabla  de  ISPT  QUINCENAL"
                Case "3" : strTabIspt = "30" : grdCdx.CaptionText = "Tabla  de  ISPT  MENSUAL"
                Case "4" : strTabIspt = "12" : grdCdx.CaptionText = "Tabla  de  ISPT  ANUAL"
            End Select
            Call Exhibe_TablaIspt()
            cmbTab.Focus()
        Catch ex As Exception
        End Try
        cmbTab.Focus()
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick. Because the grid is bound to davCdx, the grid's current
    ''' row index is also the row's position in the view. The key, lower and upper limits, fixed
    ''' amount and percentage are copied into form fields, but only when the view has rows.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then
            bolNuevoCdx = False
            strClaveTab = davCdx.Item(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
            decLimInf = davCdx.Item(grdCdx.CurrentRowIndex)("aInf")
            decLimSup = davCdx.Item(grdCdx.CurrentRowIndex)("aSup")
            decFij = davCdx.Item(grdCdx.CurrentRowIndex)("aFij")
            decPorc = davCdx.Item(grdCdx.CurrentRowIndex)("aPor")
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid for the period code already stored in strTabIspt.
    ''' </summary>
    Private Sub Exhibe_TablaIspt()
        Call Exhibe_Cdx()
        cmbTab.Focus()
    End Sub

    ''' <summary>
    ''' Each call opens the connection, fills a new DataSet so rows from an earlier period are not
    ''' mixed in, and binds its default view to the grid. With strTabIspt "30" the query is SELECT *
    ''' FROM vwTab WHERE aTab = '30' ORDER BY aInf. Errors are shown in a message box.
    ''' </summary>
    Private Sub Exhibe_Cdx()
        Try
            ' The connection string is assigned on every call because the same connection object
            ' is closed and disposed at the end of each call.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            'Exhibe la estructura de la tabla
            strCdx = "SELECT * FROM vwTab WHERE aTab = " & PreparaStr(strTabIspt) & " ORDER BY aInf"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            'Exhibe la información de la tabla en el grid
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' A CurrentRowIndex of -1 means the grid has no current row; otherwise the
                ' selection moves back to the first row, the one with the lowest aInf.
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
    End Sub

    ''' <summary>
    ''' Loads the rows whose aCve is "00", so the grid is bound to the view's columns before a
    ''' period is chosen.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        'limpia el data set antes de cargar un nuevo registro
        strClave = StrDup(2, "0")
        Try
            ' Fill appends rows to an existing DataSet, so the DataSet is cleared first. Unlike
            ' Exhibe_Cdx, this method reuses dasCdx and does not dispose it.
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            'Exhibe la estructura de la tabla
            strCdx = "SELECT * FROM vwTab WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            'Exhibe la información de la tabla en el grid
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

    ''' <summary>
    ''' Fills the shared message table by index. The text at index n is the message for error number
    ''' n.
    ''' </summary>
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
    ''' Turns a value into a SQL literal. A blank or whitespace-only value becomes the unquoted word
    ''' NULL. Any other value has each single quote doubled, is trimmed and is wrapped in quotes, so
    ''' " O'Neil " becomes 'O''Neil'. A Nothing argument throws when Trim is called.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' intMensaje picks the message. For 1, the Yes/No answer is stored in Respuesta for the caller
    ''' to check. For 2, a notice is shown with OK only. Any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    ''' <summary>
    ''' Puts the six menu items into slots 1 to 6 so that Autoriza_opcion can reach them by index.
    ''' This must run before Autoriza_opcion.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltIns : ctrlMenu(2) = mnuAltAlm : ctrlMenu(3) = mnuAltIva : ctrlMenu(4) = mnuModFacCom
        ctrlMenu(5) = mnuAltPrv : ctrlMenu(6) = mnuModOrdCom
    End Sub

    ''' <summary>
    ''' Enables ctrlMenu(intJ) only when the character at 1-based position intAut of modOpciones is
    ''' "1". The caller sets intAut and intJ first. Mid returns "" past the end of the string, so a
    ''' missing position disables the item; with modOpciones "101" and intAut 2 the character is
    ''' "0", so the item is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

End Class
