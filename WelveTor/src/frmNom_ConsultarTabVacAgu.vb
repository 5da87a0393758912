' Loads the rows of the vwVac view into the grdCdx grid, lets the user pick a row to read its
' aVac, aAgu and aPri values, and hands the same DataView to a report form from the toolbar. On
' load the grid is first bound to the rows whose aCve is "00", then Exhibe_Cdx rebinds it to every
' row ordered by aCve and enables the print button only when that view has rows. davCdx ties these
' steps together: the grid, the click handler, the button check and the report all read it.
' Exhibe_Cdx and Carga_FormatoCdx open and close their own connections in Try/Finally blocks and
' show any exception in a message box instead of passing it on.
Imports ReportSource
Imports CrystalDecisions.Shared

Public Class frmNom_ConsultarTabVacAgu
    Private claExhibeLogo As New claseExhibeLogo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Declaracion de variables de consulta Cnt"
    ''' <summary>
    ''' Used by Exhibe_Cdx and Leer_Cdx; Exhibe_Cdx sets its connection string, opens it, then
    ''' closes and disposes it in Finally.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Private cnnBDNomPrv As New SqlClient.SqlConnection
    Private cnnBDNomCom As New SqlClient.SqlConnection
    Private cnnBDNomDoc As New SqlClient.SqlConnection
    ''' <summary>
    ''' Used only by Carga_FormatoCdx, which sets the connection string again before each open
    ''' because it disposes the connection afterwards.
    ''' </summary>
    Dim cnnBDNomCdx As New SqlClient.SqlConnection
    Dim cnnBDNomStk As New SqlClient.SqlConnection
    Dim cnnBDNomCdxTab As New SqlClient.SqlConnection
    Dim cnnBDNomPorIva As New SqlClient.SqlConnection
    Dim cnnBDNomfolio As New SqlClient.SqlConnection
    Private claImpTxt As New claseImporteAtexto

    Dim dapCnt As New SqlClient.SqlDataAdapter
    Private dasCnt As New DataSet
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String
    '
    Dim dapTab As New SqlClient.SqlDataAdapter
    Private cmdTab As New SqlClient.SqlCommand
    Private darTab As SqlClient.SqlDataReader
    Private dasTab As New DataSet
    Private strTab As String
    ''' <summary>
    ''' The view currently bound to grdCdx; grdCdx_Click, Botones_ImprimeModifica and the print
    ''' button all read this field, so reassigning it changes what each of them sees.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Replaced by a new DataSet in Exhibe_Cdx, but cleared and refilled in place by
    ''' Carga_FormatoCdx.
    ''' </summary>
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlClient.SqlCommand
    Private darCdx As SqlClient.SqlDataReader

    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private strCdx2 As String
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private darCdx2 As SqlClient.SqlDataReader

    Private davCdxTab As New DataView
    Private dapCdxTab As New SqlClient.SqlDataAdapter
    Private dasCdxTab As New DataSet
    Private datCdxTab As New DataTable
    Private strCdxTab As String
    Private cmdCdxTab As New SqlClient.SqlCommand
    Private darCdxTab As SqlClient.SqlDataReader

    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Private dasAlm As New DataSet
    Dim strAlm As String

    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim darOpe As SqlClient.SqlDataReader
    Private dasOpe As New DataSet
    Dim strOpe As String

    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Private dasDoc As New DataSet
    Dim strDoc As String

    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim darCompras As SqlClient.SqlDataReader
    Private dasCompras As New DataSet
    Dim strCompras As String

    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim darCiudades As SqlClient.SqlDataReader
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand

    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Private dasIva As New DataSet
    Private dapIva As New SqlClient.SqlDataAdapter
    Private strIva As String
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim darPorIva As SqlClient.SqlDataReader
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlClient.SqlDataAdapter
    Private strPorIva As String

    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim darProveedores As SqlClient.SqlDataReader
    Private dasProveedores As New DataSet
    Dim strProveedores As String

    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private strSel As String

    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    ''' <summary>
    ''' A single report form instance is created with this form and shown again on every print
    ''' click.
    ''' </summary>
    Private frmImp As New frmNom_ImpReportes
    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteTab As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim intMensaje As Integer
    Dim Respuesta
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim intAno As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String
    ''' <summary>
    ''' Eleven slots; Msg_Error fills only indexes 0 to 7.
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
    Dim decVac As Decimal
    Dim decAgu As Decimal
    Dim decPri As Decimal

    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPes As Decimal = 0
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    Dim strTabIspt As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
#End Region

#Region "Declaración de variables de consulta Cnt"
    Dim strAno As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strCon As String
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal


    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cnnBDCntfolio As New SqlClient.SqlConnection

    Dim cmdNomCta As New SqlClient.SqlConnection
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String

    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean

    Private dapCuenta As New SqlClient.SqlDataAdapter
    Private cmdCuenta As New SqlClient.SqlCommand
    Private darCuenta As SqlClient.SqlDataReader
    Private strCuenta As String

    Private dapPol As New SqlClient.SqlDataAdapter
    Private cmdPol As New SqlClient.SqlCommand
    Private darPol As SqlClient.SqlDataReader
    Private strPol As String

    Private dapNivInf As New SqlClient.SqlDataAdapter
    Private cmdNivInf As New SqlClient.SqlCommand
    Private darNivInf As SqlClient.SqlDataReader
    Private strNivInf As String

    Private strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Private cmdFolio As New SqlClient.SqlCommand
    Private strFolio As String

    Private intFolio As Integer
    Private intFolioCheque As Integer
    Private intCRI As Integer
    Private intAut As Integer
    Private intJ As Integer
    Private intMaxOpc As Integer = 6
    ''' <summary>
    ''' Seven slots, indexed by intJ in Autoriza_opcion; an entry must be assigned before that
    ''' method touches it.
    ''' </summary>
    Private ctrlMenu(6) As System.Windows.Forms.MenuItem
#End Region
    Private claRegSeg As New claseRegistraSeguridad

    Private Sub frmNom_ConsultarTabVacAgu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Resets this shared module value to empty each time the form loads.
        Module1.modClaveIns = ""
        Call Msg_Error()
        ' Runs before Exhibe_TablaVacAgu, so the "00" rows it binds stay visible only if the later
        ' full load fails.
        Call Carga_FormatoCdx()

        lblNomMes.Text = modNomMes
        Call Exhibe_TablaVacAgu()

    End Sub

    Private Sub frmNom_ConsultarTabVacAgu_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Only the button at index 2 is handled; clicks on any other button do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                strMsg = ""
                modRep = 11
                ' Module-level values are set before ShowDialog so they are in place while the
                ' modal report form runs; it gets the same view the grid shows.
                modDataView = davCdx
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                ' The activity text is built and recorded after the dialog closes, whatever
                ' happened inside it.
                strTipo = "R"
                strActividad = "Reporte: " & "Tabla Vacaciones y Aguinaldo " & strMsg & "  "
                Call Registra_seguridad()
        End Select
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ' The guard keeps the row lookup from indexing an empty view; a DBNull in aVac, aAgu or
        ' aPri would make the conversion to Decimal throw.
        If (davCdx.Count > 0) Then
            bolNuevoCdx = False
            ' The grid row index is used directly as the view index, which matches only because
            ' grdCdx is bound to davCdx.
            decVac = davCdx(grdCdx.CurrentRowIndex)("aVac")
            decAgu = davCdx(grdCdx.CurrentRowIndex)("aAgu")
            decPri = davCdx(grdCdx.CurrentRowIndex)("aPri")

            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub
    Private Sub Exhibe_TablaVacAgu()
        Call Exhibe_Cdx()
    End Sub
    Private Sub Exhibe_Cdx()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Unlike Carga_FormatoCdx, this query has no filter, so every row of the view is shown
            ' in aCve order.
            strCdx = "SELECT * FROM vwVac  ORDER BY aCve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' The first row is selected only when binding left the grid with a current row.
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
        ' Called after the Try block, so button state is refreshed even when the load failed,
        ' using whatever view davCdx still holds.
        Call Botones_ImprimeModifica()
    End Sub


    ''' <summary>
    ''' Looks up the vwVac row whose aCve equals strAno and sets bolExisteTab to True when one is
    ''' read. It uses cnnBDNom as it stands, so the caller must have that connection open for
    ''' ExecuteReader to work; on error the message is shown and bolExisteTab stays False.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            bolExisteTab = False
            ' An empty or blank strAno becomes DBNull, and the "aCve = NULL" comparison then
            ' matches no row.
            Dim objAno As Object = ValorParametro(strAno)
            strTab = "SELECT * FROM vwVac WHERE aCve = @aCve"
            cmdTab = New SqlClient.SqlCommand(strTab, cnnBDNom)
            cmdTab.Parameters.AddWithValue("@aCve", objAno)
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand.Parameters.AddWithValue("@aCve", objAno)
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
        End Try

    End Sub
    ''' <summary>
    ''' Enables toolbar button 2 only when davCdx holds at least one row, so the report is never
    ''' opened on an empty view.
    ''' </summary>
    Private Sub Botones_ImprimeModifica()

        If (davCdx.Count > 0) Then
            tbaPrincipal.Buttons(2).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Loads the vwVac rows whose key is "00" into dasCdx and binds the grid to them.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        ' StrDup(2, "0") gives "00", which ValorParametro passes through unchanged as the @aCve
        ' value.
        strClave = StrDup(2, "0")
        Try

            ' Clearing first keeps rows from an earlier call from piling up in the reused DataSet.
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            Dim objClave As Object = ValorParametro(strClave)
            strCdx = "SELECT * FROM vwVac WHERE aCve  = @aCve"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", objClave)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub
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
    ''' Builds a literal for SQL text: blank input gives the word NULL without quotes; otherwise
    ''' single quotes are doubled and the value is trimmed and wrapped, so " ab'c " becomes 'ab''c'.
    ''' Quotes are doubled before trimming, which leaves the result the same either way.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Turns blank or whitespace-only text into DBNull.Value and anything else into the trimmed
    ''' string, for use as a command parameter; Trim is called on the argument, so it must not be
    ''' Nothing.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' intMensaje chooses the box: 1 asks yes or no and stores the answer in Respuesta, 2 shows a
    ''' notice only, and any other value shows nothing and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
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
    ''' Mid is 1-based, so intAut must be at least 1; a position past the end of modOpciones yields
    ''' an empty string, which disables the menu item.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If (Mid(modOpciones, intAut, 1) = "1") Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
End Class
