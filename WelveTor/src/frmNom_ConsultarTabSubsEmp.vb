' Displays the rows of an employment-subsidy table from the vwSub view for a chosen pay period and
' lets the user print them. On load the grid is first bound to rows keyed "00", and then setting
' cmbTab to its monthly entry raises cmbTab_SelectedIndexChanged, which sets strTabIspt and
' reloads the grid through Exhibe_TablaIspt and Exhibe_Cdx. The shared state is davCdx: the grid
' binds to it, Botones_ImprimeModifica enables toolbar button 2 from its row count, and the report
' handler passes it to frmImp through module variables before logging the action. Queries are
' built as SQL text, with values quoted by PreparaStr.
Option Explicit On 
Option Strict On

Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmNom_ConsultarTabSubsEmp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Declaraciones ---------------------------------------------------
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' In VB each name in a multi-name As New declaration gets its own new SqlConnection, so these
    ''' four are separate objects.
    ''' </summary>
    Dim cnnBDNom, cnnBDNomPrv, cnnBDNomCom, cnnBDNomDoc As New SqlConnection
    Dim cnnBDNomCdx As New SqlConnection
    Dim cnnBDNomStk As New SqlConnection
    Dim cnnBDNomCdxTab As New SqlConnection
    Dim cnnBDNomPorIva As New SqlConnection
    Dim cnnBDNomfolio As New SqlConnection
    Dim claImpTxt As New claseImporteAtexto

    'Almacen
    Dim dapCnt As New SqlDataAdapter, dasCnt As New DataSet, darCnt As SqlDataReader, cmdCnt As New SqlCommand
    Dim davCnt As New DataView, strCnt As String

    'Tabla
    Dim dapTab As New SqlDataAdapter, cmdTab As New SqlCommand, darTab As SqlDataReader
    Dim dasTab As New DataSet, strTab As String

    'Catalogo de Subsidio
    Dim davCdx As New DataView, dapCdx As New SqlDataAdapter, dasCdx As New DataSet, datCdx As New DataTable, strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim davCdx2 As New DataView, dapCdx2 As New SqlDataAdapter, dasCdx2 As New DataSet, datCdx2 As New DataTable, strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader

    'CatalogoTab
    Dim davCdxTab As New DataView, dapCdxTab As New SqlDataAdapter, dasCdxTab As New DataSet, datCdxTab As New DataTable, strCdxTab As String
    Dim cmdCdxTab As New SqlCommand
    Dim darCdxTab As SqlDataReader

    Dim dapAlm As New SqlDataAdapter, cmdAlm As New SqlCommand, darAlm As SqlDataReader, dasAlm As New DataSet, strAlm As String
    Dim dapOpe As New SqlDataAdapter, cmdOpe As New SqlCommand, darOpe As SqlDataReader, dasOpe As New DataSet, strOpe As String

    Dim dapDoc As New SqlDataAdapter, cmdDoc As New SqlCommand, darDoc As SqlDataReader, dasDoc As New DataSet, strDoc As String
    Dim dapCompras As New SqlDataAdapter, cmdCompras As New SqlCommand, darCompras As SqlDataReader, dasCompras As New DataSet, strCompras As String
    Dim dapCiudades As New SqlDataAdapter, darCiudades As SqlDataReader, cmdCiudades As New SqlCommand, strCiudades As String, strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim cmdIva As New SqlCommand, darIva As SqlDataReader, dasIva As New DataSet, dapIva As New SqlDataAdapter, strIva As String
    Dim cmdPorIva As New SqlCommand, darPorIva As SqlDataReader, dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter, strPorIva As String 'Para checar el Por de Iva
    Dim dapProveedores As New SqlDataAdapter, cmdProveedores As New SqlCommand, darProveedores As SqlDataReader, dasProveedores As New DataSet, strProveedores As String

    Dim dapSel As New SqlDataAdapter, cmdSel As New SqlCommand, darSel As SqlDataReader, _
        dasSel As New DataSet, datSel As New DataTable, davSel As New DataView, strSel As String
    Dim dapGpo As New SqlDataAdapter, cmdGpo As New SqlCommand, darGpo As SqlDataReader, dasGpo As New DataSet, strGpo As String
    Dim frmImp As New frmNom_ImpReportes
    Dim bolExisteDoc, bolNuevoCdx, bolExisteGpo, bolExisteTab, bolError, bolExisteAlm, bolExisteIva As Boolean
    Dim bolExistePrv, bolExisteIns, bolExisteCiu As Boolean

    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim intI, intReg, intDoc As Integer

    Dim strGrupo As String
    Dim strTemporal, strCiu, strTip, strMon, strClave, strClaveTab As String
    Dim strMsg As String
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim decIva, decPiv, decTca As Decimal
    Dim decCan, decUni, decExt As Decimal
    Dim decTotSub, decTotIva, decTotTot As Decimal
    Dim decCto As Decimal
    Dim decLimInf, decLimSup, decFij As Decimal
    Dim strTabIva As String, strTiv As String
    Dim strFechaG As String
    Dim decPorIva, decTem, decIvaIns As Decimal

    Dim decMin, decMax As Decimal, decPes As Decimal = 0
    Dim dr1, dr2 As DataRow
    Dim strCtaAlm, strCtaIva, strCtaPrv, strCtaPrv2, strTabIspt As String
    Dim strNomAlm, strNomIva, strNomPrv, strNomPrv2 As String
    Dim strPrm, strCta, strNom, strRef, strCon As String
    Dim decDeb, decHab, decDebe, decHaber, decDif As Decimal
    Dim decTipCam As Decimal
    Dim cnnBDCnt, cnnBDCnt2, cnnBDCntCdx, cnnBDCntNomCta, cnnBDCntfolio As New SqlConnection
    Dim cmdNomCta As New SqlConnection
    Dim strNomCta, strCtaM123, strCtaContab, strDesc, strDescX, _
        strCtaContabAnt, strCtaContabX, strClavePol As String
    Dim bolExisteNivInf, bolExisteCnt, bolExisteRegistro As Boolean

    Dim dapCuenta As New SqlDataAdapter, cmdCuenta As New SqlCommand, darCuenta As SqlDataReader, strCuenta As String
    Dim dapPol As New SqlDataAdapter, cmdPol As New SqlCommand, darPol As SqlDataReader, strPol As String
    Dim dapNivInf As New SqlDataAdapter, cmdNivInf As New SqlCommand, darNivInf As SqlDataReader, strNivInf As String

    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim intFolio, intFolioCheque, intCRI, intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 6

    ''' <summary>
    ''' The array is sized from intMaxOpc when it is declared, so it holds 7 entries, indexes 0
    ''' through 6.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad

    'FIN. --------------------------------------------------------

    Private Sub frmNom_ConsultarTabSubsEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Carga_FormatoCdx must run before cmbTab.SelectedIndex is set. It binds the grid first,
        ' and then the index change below loads the monthly rows over it.
        modClaveIns = ""
        Msg_Error()
        Carga_FormatoCdx()
        lblNomMes.Text = modNomMes
        ' Changing SelectedIndex raises cmbTab_SelectedIndexChanged, and that handler queries and
        ' shows the table with code "30".
        cmbTab.SelectedIndex = 3
        cmbTab.Enabled = True
        cmbTab.Focus()

    End Sub

    Private Sub frmNom_ConsultarTabSubsEmp_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick


        ' Only button index 2 is handled. It is the same button that Botones_ImprimeModifica and
        ' ActivarInactivar_Grabar enable or disable.
        If tbaPrincipal.Buttons.IndexOf(e.Button) = 2 Then 'REPORTE

            Cursor.Current = Cursors.WaitCursor
            modStaRei = ""
            ' The comparison uses the index as a string. An index outside 0 to 3 leaves strMsg and
            ' modMsg holding their earlier values.
            Select Case cmbTab.SelectedIndex.ToString
                Case "0"
                    strMsg = "Semanal"
                    modMsg = "SEMANAL"
                Case "1"
                    strMsg = "Decenal"
                    modMsg = "DECENAL"
                Case "2"
                    strMsg = "Quincenal"
                    modMsg = "QUINCENAL"
                Case "3"
                    strMsg = "Mensual"
                    modMsg = "MENSUAL"
            End Select
            ' modRep selects the report, and modDataView hands the currently bound view to frmImp.
            ' Both must be set before ShowDialog.
            modRep = 20 'TablaIspt
            modDataView = davCdx
            ' ShowDialog blocks until the report form closes, so the security record below is
            ' written only after the report is dismissed. frmImp is one instance reused on every
            ' click.
            frmImp.ShowDialog()
            cmbTab.Focus()
            Cursor.Current = Cursors.Default

            strTipo = "R" 'Reporte
            strActividad = "Reporte: Tabla Subsidio para el empleo " + strMsg + "  "
            Registra_seguridad()

        End If

    End Sub

    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged
        ' Each entry sets the aTab code that Exhibe_Cdx filters on and the grid caption. For
        ' example, index 2 gives strTabIspt "15" and the QUINCENAL caption.
        Select Case cmbTab.SelectedIndex
            Case 0
                strTabIspt = "07"
                grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  SEMANAL"
            Case 1
                strTabIspt = "10"
                grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  DECENAL"
            Case 2
                strTabIspt = "15"
                grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  QUINCENAL"
            Case 3
                strTabIspt = "30"
                grdCdx.CaptionText = "Tabla  Subsidio  para  el  Empleo  MENSUAL"
        End Select
        Exhibe_TablaIspt()
        cmbTab.Focus()
        cmbTab.Focus()
    End Sub

    Private Sub grdCdx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click

        ' Reading the grid's current row index and writing it straight back leaves the row
        ' unchanged. The guard below then uses that index against davCdx.
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI

        ' Skips empty views and any row index at or past the view's end, so the davCdx lookups
        ' below stay in range.
        If davCdx.Count > 0 AndAlso grdCdx.CurrentRowIndex < davCdx.Count Then

            bolNuevoCdx = False
            strClaveTab = davCdx(grdCdx.CurrentRowIndex)("aCve").ToString.Trim
            ' CDec throws on a DBNull value. This handler has no Try, so aInf, aSup and aFij must
            ' hold numbers for the selected row.
            decLimInf = CDec(davCdx(grdCdx.CurrentRowIndex)("aInf"))
            decLimSup = CDec(davCdx(grdCdx.CurrentRowIndex)("aSup"))
            decFij = CDec(davCdx(grdCdx.CurrentRowIndex)("aFij"))

            grdCdx.Select(grdCdx.CurrentRowIndex)

            ' Clicking a row disables toolbar button 2. Botones_ImprimeModifica enables it again
            ' when the table is next loaded.
            ActivarInactivar_Grabar(False)

        End If
    End Sub

    Private Sub Exhibe_TablaIspt()
        Exhibe_Cdx()
        cmbTab.Focus()
    End Sub

    ''' <summary>
    ''' Opens a fresh connection, fills a new DataSet with the rows of the selected aTab, ordered by
    ''' lower limit, and binds its DefaultView to the grid through davCdx. Errors are only shown in
    ''' a message box. The adapter, DataSet and connection are disposed in every case, and the
    ''' report button state is then recomputed from whatever davCdx now holds.
    ''' </summary>
    Private Sub Exhibe_Cdx()

        Try

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' If strTabIspt were blank, PreparaStr would produce the unquoted NULL keyword instead
            ' of a quoted code.
            strCdx = "SELECT * FROM vwSub WHERE aTab = " + PreparaStr(strTabIspt) + " ORDER BY aInf"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tblCdx")

            datCdx = dasCdx.Tables("tblCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx

                ' The grid is moved to and highlights the first row only when it has a current
                ' row.
                If Not grdCdx.CurrentRowIndex = -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If

            End If

        Catch expError As Exception
            MessageBox.Show(expError.Message)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

        ' Runs after the Finally block, so the button state is refreshed even when the query
        ' failed.
        Botones_ImprimeModifica()

    End Sub

    Private Sub Botones_ImprimeModifica()

        ' The report button is enabled only when the view has at least one row.
        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Clears dasCdx and fills it with the vwSub rows whose aCve is "00", then binds its view to
    ''' the grid. This gives the grid the view's columns before any period table is chosen.
    ''' </summary>
    Private Sub Carga_FormatoCdx()

        ' StrDup(2, "0") yields "00", which PreparaStr turns into '00'.
        strClave = StrDup(2, "0")

        Try

            dasCdx.Clear()

            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            strCdx = "SELECT * FROM vwSub WHERE aCve  = " + PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch expError As Exception
            MessageBox.Show(expError.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only toolbar button 2 is affected. The value passed in becomes its Enabled state.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(2).Enabled = bolValor
    End Sub

    ''' <summary>
    ''' The array has 11 slots, and indexes 0 through 7 are filled here.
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
    ''' A blank or all-space value returns the bare word NULL. Any other value has each single quote
    ''' doubled, is trimmed, and is wrapped in quotes. For example, " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Exhibe_mensaje()
        ' Code 1 asks a yes/no question and leaves the answer in Respuesta for the caller. Code 2
        ' only warns. Any other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", _
                     "Aviso!", MessageBoxButtons.YesNo, _
                     MessageBoxIcon.Warning)
            Case 2 'Registro relacionado
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub Carga_controles()
    End Sub

    Private Sub Autoriza_opcion()
        ' intAut is a 1-based position in modOpciones, and the option is enabled only when that
        ' character is "1". A position past the end gives an empty string, so the option is
        ' disabled. The caller must set intAut and intJ first.
        If (Mid(modOpciones, intAut, 1) = "1") Then
            'Puede tener acceso a la opcion del menu
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
End Class
