''' <summary>
''' Lets the user pick an income concept by its two-digit number and mark, row by row, which
''' deduction concepts apply to it, then saves those marks to the NomCon table. A typed or chosen
''' number is first looked up among vwCon rows whose aCve is '0'. Then every vwCon row with aCve '1'
''' is loaded into dasCdx and shown in the grid, with Si/No taken from the character of each row's
''' aVec at that number. Clicking a grid row flips that character in the row, and Grabar pushes
''' every changed row through dapCdx.Update and then reloads the aCve '9' layout. The fields dasCdx,
''' davCdx, strRen, intRen, strVec and bolNuevoCdx carry this state from one event handler to the
''' next.
''' </summary>
Public Class frmNom_DefIngSujDed
#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region
    Dim claExhibeLogo As New claseExhibeLogo()
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomPrv As New SqlClient.SqlConnection
    Dim cnnBDNomCom As New SqlClient.SqlConnection
    Dim cnnBDNomDoc As New SqlClient.SqlConnection
    Dim cnnBDNomCdx As New SqlClient.SqlConnection
    Dim cnnBDNomCdx1 As New SqlClient.SqlConnection
    Dim cnnBDNomCdx2 As New SqlClient.SqlConnection
    Dim cnnBDNomCdx3 As New SqlClient.SqlConnection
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
    Dim claImpTxt As New claseImporteAtexto()
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String
    Dim dapTab As New SqlClient.SqlDataAdapter
    Dim cmdTab As New SqlClient.SqlCommand
    Dim darTab As SqlClient.SqlDataReader
    Dim dasTab As New DataSet
    ''' <summary>
    ''' View over tblCdx that is bound to the grid; Exhibe_Cdx and Carga_FormatoCdx replace it with
    ''' the DefaultView of a newly filled table.
    ''' </summary>
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim strTab As String
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim davCdx1 As New DataView
    Dim dapCdx1 As New SqlClient.SqlDataAdapter
    Dim dasCdx1 As New DataSet
    Dim datCdx1 As New DataTable
    Dim strCdx1 As String
    Dim cmdCdx1 As New SqlClient.SqlCommand
    Dim darCdx1 As SqlClient.SqlDataReader
    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim darCdx2 As SqlClient.SqlDataReader
    Dim davCdx3 As New DataView
    Dim dapCdx3 As New SqlClient.SqlDataAdapter
    Dim dasCdx3 As New DataSet
    Dim datCdx3 As New DataTable
    Dim strCdx3 As String
    Dim cmdCdx3 As New SqlClient.SqlCommand
    Dim darCdx3 As SqlClient.SqlDataReader
    Dim davCdxTab As New DataView
    Dim dapCdxTab As New SqlClient.SqlDataAdapter
    Dim dasCdxTab As New DataSet
    Dim datCdxTab As New DataTable
    Dim strCdxTab As String
    Dim cmdCdxTab As New SqlClient.SqlCommand
    Dim darCdxTab As SqlClient.SqlDataReader
    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim darOpe As SqlClient.SqlDataReader
    Dim dasOpe As New DataSet
    Dim strOpe As String
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Dim dasDoc As New DataSet
    Dim strDoc As String
    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim darCompras As SqlClient.SqlDataReader
    Dim dasCompras As New DataSet
    Dim strCompras As String
    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim darCiudades As SqlClient.SqlDataReader
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim strIva As String
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim darPorIva As SqlClient.SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Dim strPorIva As String
    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim darProveedores As SqlClient.SqlDataReader
    Dim dasProveedores As New DataSet
    Dim strProveedores As String
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand
    Dim darPol As SqlClient.SqlDataReader
    Dim strPol As String
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String
    Dim frmImp As New frmNom_ImpReportes
    Dim bolExisteDoc As Boolean
    ''' <summary>
    ''' True forces txtRen_TextChanged to run the lookup even when the number equals strRen;
    ''' Inicializar_camposTxt sets it and grdCdx_Click clears it.
    ''' </summary>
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
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strDtip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveTab As String
    Dim strMsg As String
    ''' <summary>
    ''' Msg_Error fills indices 0 to 7 of this 11-slot array.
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
    Dim decFac As Decimal
    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String
    Dim strSta As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    Dim decPes As Decimal = 0
    ''' <summary>
    ''' Integer form of strRen, used as the 1-based character position in each row's aVec; "05"
    ''' gives 5.
    ''' </summary>
    Dim intRen As Integer
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    ''' <summary>
    ''' Written as NomCon_Cve on every insert and update in Grabar_Tabla; Load sets it to "1".
    ''' </summary>
    Dim strConcepto As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strUni As String
    Dim strHab As String
    Dim strSue As String
    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strDuni As String
    Dim strDsue As String
    Dim strDhab As String
    Dim strPos As String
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
    ''' Copy of the clicked row's aVec, in which character n marks whether that deduction applies to
    ''' income concept n.
    ''' </summary>
    Dim strVec As String
    ''' <summary>
    ''' Padded concept number from the last lookup, compared with txtRen to decide whether a new
    ''' lookup is needed.
    ''' </summary>
    Dim strRen As String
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
    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    Dim intCRI As Integer
    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer = 6
    ''' <summary>
    ''' Seven slots (0 to 6), enabled or disabled by Autoriza_opcion.
    ''' </summary>
    Dim ctrlMenu(6) As MenuItem

    'Declaraciones para Seguridad del sistema
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Carga_FormatoCdx must bind davCdx before Verifica_Botones reads its Count, and strConcepto
    ''' must be set before any save.
    ''' </summary>
    Private Sub frmNom_DefIngSujDed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        Msg_Error()
        Inicializar_Campos()
        Carga_FormatoCdx()
        lblNomMes.Text = modNomMes
        strConcepto = "1"
        grdCdx.CaptionText = "Deducciones"
        Verifica_Botones()
        txtRen.Focus()
    End Sub

    Private Sub frmNom_DefIngSujDed_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Toolbar buttons are picked by their index in the collection: 2 saves, 4 cancels, 6
        ' prints.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Grabar
                Grabar_Tabla()
                Proceso_cancelar()
                txtRen.Focus()
            Case 4 'Cancelar
                Proceso_cancelar()
                txtRen.Focus()
            Case 6 'Imprimir
                Cursor.Current = Cursors.WaitCursor
                ' The report form receives report number 12 and the current davCdx through module
                ' fields, so it prints whatever rows the grid holds at that moment.
                modStaRei = ""
                modRep = 12
                modDataView = davCdx
                frmImp.ShowDialog()
                txtRen.Focus()
                Cursor.Current = Cursors.Default
                ' After printing, the activity type and text are set so that Registra_seguridad
                ' can log the report.
                strTipo = "R"
                strActividad = "Reporte: Conceptos " & strMsg & "  "
                Registra_seguridad()
        End Select
    End Sub

    Private Sub txtRen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRen.TextChanged

        ' The lookup fires only once the full length is typed; shorter text leaves the grid and
        ' label as they are.
        If Len(txtRen.Text) = txtRen.MaxLength Then
            ' When bolNuevoCdx is False and the number is the one last looked up, the lookup is
            ' skipped, and strRen, intRen and strDesc keep their previous values.
            If bolNuevoCdx = True Or txtRen.Text.Trim <> strRen Then


                strRen = txtRen.Text.Trim
                ' KeyPress lets through only digits and control characters, so CInt gets digits
                ' here.
                intRen = CInt(strRen)

                ' The connection is opened here because Leer_Cdx runs its reader on cnnBDNom
                ' without opening it.
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()

                Leer_Cdx()

                cnnBDNom.Close()
                cnnBDNom.Dispose()

                ' When the number is not an income concept, the method leaves before the grid is
                ' refilled.
                If bolExisteTab = False Then
                    Beep()
                    ErrorProv.SetError(txtRen, "No existe el concepto de ingreso")
                    txtRen.Focus()
                    Exit Sub
                End If

            End If
            ErrorProv.SetError(txtRen, "")
            ' Reloads the deduction rows and recomputes their Si/No column for the new intRen.
            Exhibe_Conceptos()
            lblDesc.Text = strDesc.Trim
            Verifica_Botones()

        End If

    End Sub


    Private Sub txtRen_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRen.KeyDown

        ' Enter or Down arrow pads the entry with leading zeros, so "5" becomes "05"; the change
        ' in text raises TextChanged, which runs the lookup once the length reaches MaxLength.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            ' Len returns a number here, so any non-empty text counts as True.
            If Len(txtRen.Text) Then
                txtRen.Text = StrDup(2 - Len(txtRen.Text), "0") & txtRen.Text
            Else
                txtRen.Focus()

            End If

        End If

    End Sub

    Private Sub txtRen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRen.KeyPress

        ' Enter, Tab and Escape are swallowed; digits and other control characters such as
        ' Backspace pass through; every other key is blocked.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Or e.KeyChar = Microsoft.VisualBasic.ChrW(9) Or e.KeyChar = Microsoft.VisualBasic.ChrW(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub mnuConIng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIng.Click
        Cursor.Current = Cursors.WaitCursor

        ' The module flags are reset before the query form opens.
        modStaRep = 0
        modSort = 0
        modHabIngDed = 0
        modStaPre = 0
        Dim frmCon As New frmNom_ConsultarConIngDed
        'Ve a la tabla de Conceptos de Ingresos
        frmCon.ShowDialog()
        ' modCvePos is read after the dialog closes and is not cleared here, so a non-empty value
        ' is taken as the chosen concept.
        If modCvePos = "" Then
            txtRen.Focus()
        Else
            ' Assigning the text raises TextChanged, which runs the same lookup as typing.
            txtRen.Text = modCvePos
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        ' Handles both Click and DoubleClick, so a double click toggles the row twice.
        intCRI = grdCdx.CurrentRowIndex

        grdCdx.CurrentRowIndex = intCRI

        ' With no rows loaded, the click is ignored.
        If davCdx.Count > 0 Then
            ' With bolNuevoCdx cleared, entering the same number again skips the lookup until
            ' Inicializar_camposTxt sets it again.
            bolNuevoCdx = False
            ' strClaveTab is rebuilt in Grabar_Tabla before it is used there.
            strClaveTab = davCdx(grdCdx.CurrentRowIndex)("aCve").ToString.Trim

            strPos = davCdx(grdCdx.CurrentRowIndex)("aPos").ToString.Trim
            strDesc = davCdx(grdCdx.CurrentRowIndex)("aDes")
            strUni = davCdx(grdCdx.CurrentRowIndex)("aUni")
            strDuni = davCdx(grdCdx.CurrentRowIndex)("aDuni")
            strSue = davCdx(grdCdx.CurrentRowIndex)("aSue")
            strDsue = davCdx(grdCdx.CurrentRowIndex)("aDsue")
            strHab = davCdx(grdCdx.CurrentRowIndex)("aHab")
            strDhab = davCdx(grdCdx.CurrentRowIndex)("aDhab")
            decFac = davCdx(grdCdx.CurrentRowIndex)("aFac")
            strVec = davCdx(grdCdx.CurrentRowIndex)("aVec")
            strTip = davCdx(grdCdx.CurrentRowIndex)("aTip")
            strDtip = davCdx(grdCdx.CurrentRowIndex)("aDtip")
            grdCdx.Select(grdCdx.CurrentRowIndex)
            ' Registra_EnGrid depends on strRen already holding a looked-up concept number.
            Proceso_Registrar()
        End If

    End Sub
    ''' <summary>
    ''' Reloads the aCve '9' layout and clears the entry, which discards any toggles that were not
    ''' saved.
    ''' </summary>
    Private Sub Proceso_cancelar()
        txtRen.Enabled = True
        ActivarInactivar_Registro(True)
        Carga_FormatoCdx()
        Inicializar_Campos()
        txtRen.Focus()
    End Sub
    Private Sub Proceso_Registrar()
        Registra_EnGrid()
    End Sub
    ''' <summary>
    ''' Empties the entry and turns both the Grabar and Imprimir buttons on.
    ''' </summary>
    Private Sub Finalizar_ProcesoRegistrar()

        Inicializar_Registro()
        ActivarInactivar_Grabar(True)
        txtRen.Focus()

    End Sub

    ''' <summary>
    ''' Called only after a successful lookup, so intRen is set when carga_Vista reads it.
    ''' </summary>
    Private Sub Exhibe_Conceptos()
        Inicializar_Tabla()
        Exhibe_Cdx()

        carga_Vista()
        txtRen.Focus()
    End Sub

    ''' <summary>
    ''' Reads table rows by the same index as the view's count; this DefaultView has no sort or
    ''' filter set here, so the two stay in step.
    ''' </summary>
    Private Sub carga_Vista()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                ' An error on one row is swallowed and the loop moves on, which can leave that row
                ' only partly filled.
                Try
                    dr1 = dasCdx.Tables!tblCdx.Rows(intI)

                    ' For example, with aVec "0010..." and intRen 3, the third character is "1",
                    ' so the row shows "Si".
                    If Mid(dr1("aVec"), intRen, 1) = "1" Then
                        dr1("aSta") = "Si"
                    Else
                        dr1("aSta") = "No"
                    End If


                    ' Each code column gets its text label; a code outside the listed cases leaves
                    ' the label column as it was.
                    strUniC = dr1("aUni")
                    Select Case strUniC
                        Case "0" ' Dias"
                            dr1("aDuni") = "Dias"
                        Case "1" ' Horas"
                            dr1("aDuni") = "Horas"
                        Case "2" ' Unidad"
                            dr1("aDuni") = "Unidad"
                    End Select


                    strSueC = dr1("aSue")
                    Select Case strSueC
                        Case "0" ' Diario"
                            dr1("aDsue") = "Diario"
                        Case "1" ' Integrado"
                            dr1("aDsue") = "Integrado"
                    End Select

                    strHabC = dr1("aHab")
                    Select Case strHabC
                        Case "0" ' Cantidad"
                            dr1("aDhab") = "Cantidad"
                        Case "1" ' Unitario"
                            dr1("aDhab") = "Unitario"
                        Case "2" ' Cantidad y unitario"
                            dr1("aDhab") = "Cantidad y Unitario"
                    End Select

                    strCveC = dr1("aCve")
                    Select Case strCveC
                        Case "0" ' PERCEPCIONES"
                            dr1("aDcve") = "PERCEPCIONES"
                        Case "1" ' DEDUCCIONES"
                            dr1("aDcve") = "DEDUCCIONES"
                    End Select


                    strTipC = dr1("aTip")
                    Select Case strTipC
                        Case "0" ' Valor"
                            dr1("aDtip") = "Valor"
                        Case "1" ' Préstamo"
                            dr1("aDtip") = "Préstamo"
                        Case "2" ' Ahorro"
                            dr1("aDtip") = "Ahorro"
                    End Select
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Flips one character of strVec and writes all the saved row values back into the current grid
    ''' row.
    ''' </summary>
    Private Sub Registra_EnGrid()
        intRen = CInt(strRen)
        ' For example, with strVec "0100..." and intRen 2, the "1" becomes "0" and the status
        ' becomes "No"; clicking again restores "1" and "Si".
        If Mid(strVec, intRen, 1) = "1" Then
            strSta = "No"
            Mid(strVec, intRen, 1) = "0"
        Else
            strSta = "Si"
            Mid(strVec, intRen, 1) = "1"
        End If

        ' Writing through the view marks the DataRow Modified, which makes dapCdx.Update send it
        ' as an UPDATE keyed on aCon. aCve is always written as "1".
        Try
            'Tabla
            davCdx.Item(grdCdx.CurrentRowIndex)("aCve") = "1"
            davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = strPos
            davCdx.Item(grdCdx.CurrentRowIndex)("aDes") = strDesc
            davCdx.Item(grdCdx.CurrentRowIndex)("aUni") = strUni.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aDuni") = strDuni.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aSue") = strSue.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aDsue") = strDsue.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aHab") = strHab
            davCdx.Item(grdCdx.CurrentRowIndex)("aDhab") = strDhab.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aFac") = decFac
            davCdx.Item(grdCdx.CurrentRowIndex)("aVec") = strVec
            davCdx.Item(grdCdx.CurrentRowIndex)("aTip") = strTip
            davCdx.Item(grdCdx.CurrentRowIndex)("aDtip") = strDtip.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aSta") = strSta

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try

        ' Shows how many rows the view holds.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Sends every changed row in tblCdx to NomCon through one connection, then resets the form.
    ''' </summary>
    Private Sub Grabar_Tabla()
        ' For example, "1" & "05" gives "105".
        strClaveTab = strConcepto & txtRen.Text
        Try
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()

            ' NomCon_Cve is taken from strConcepto inside the SQL text; every other value comes
            ' from the row's column named by each parameter's source column.
            Dim cmdInsertar As New SqlClient.SqlCommand("Insert NomCon (NomCon_Cve,NomCon_Pos,NomCon_Des,NomCon_Uni,NomCon_Sue,NomCon_Hab,NomCon_Fac,NomCon_Vec,NomCon_Tip,NomCon_Fol)" & _
                                       " values ('" & strConcepto & "',@aPos,@aDes,@aUni,@aSue,@aHab,@aFac,@aVec,@aTip,@aFol)")

            cmdInsertar.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos") '
            cmdInsertar.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes") '
            cmdInsertar.Parameters.Add("@aUni", SqlDbType.Char, 1, "aUni") '
            cmdInsertar.Parameters.Add("@aSue", SqlDbType.Char, 1, "aSue") '
            cmdInsertar.Parameters.Add("@aHab", SqlDbType.Char, 1, "aHab") '
            cmdInsertar.Parameters.Add("@aFac", SqlDbType.Decimal, 9, "aFac") '
            cmdInsertar.Parameters.Add("@aVec", SqlDbType.Char, 100, "aVec") '
            cmdInsertar.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip") '
            cmdInsertar.Parameters.Add("@aFol", SqlDbType.Char, 2, "aFol") '

            cmdInsertar.Connection = cnnBDNomCdx
            dapCdx.InsertCommand = cmdInsertar


            ' The update rewrites every listed column of the NomCon row whose NomCon_Con equals
            ' the row's aCon.
            Dim cmdActualizar As New SqlClient.SqlCommand("Update NomCon Set " & "NomCon_Cve = " & PreparaStr(strConcepto) & _
                                                          ", NomCon_Pos = @aPos" & _
                                                          ", NomCon_Des = @aDes" & _
                                                           ", NomCon_Uni = @aUni" & _
                                                           ", NomCon_Sue = @aSue" & _
                                                           ", NomCon_Hab = @aHab" & _
                                                           ", NomCon_Fac = @aFac" & _
                                                           ", NomCon_Vec = @aVec" & _
                                                           ", NomCon_Tip = @aTip" & _
                                                           ", NomCon_Fol = @aFol" & _
                                                        " Where NomCon_Con=@aCon")

            cmdActualizar.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon") '
            cmdActualizar.Parameters.Add("@aCve", SqlDbType.Char, 1, "aCve")
            cmdActualizar.Parameters.Add("@aPos", SqlDbType.Char, 2, "aPos")
            cmdActualizar.Parameters.Add("@aDes", SqlDbType.Char, 80, "aDes")
            cmdActualizar.Parameters.Add("@aUni", SqlDbType.Char, 1, "aUni")
            cmdActualizar.Parameters.Add("@aSue", SqlDbType.Char, 1, "aSue")
            cmdActualizar.Parameters.Add("@aHab", SqlDbType.Char, 1, "aHab")
            cmdActualizar.Parameters.Add("@aFac", SqlDbType.Decimal, 9, "aFac")
            cmdActualizar.Parameters.Add("@aVec", SqlDbType.Char, 100, "aVec")
            cmdActualizar.Parameters.Add("@aTip", SqlDbType.Char, 1, "aTip")
            cmdActualizar.Parameters.Add("@aFol", SqlDbType.Char, 2, "aFol")
            cmdActualizar.Connection = cnnBDNomCdx
            dapCdx.UpdateCommand = cmdActualizar

            ' Used only for rows in the Deleted state.
            Dim cmdBorrar As New SqlClient.SqlCommand("Delete NomCon Where NomCon_Con=@aCon")

            cmdBorrar.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdBorrar.Connection = cnnBDNomCdx

            dapCdx.DeleteCommand = cmdBorrar

            ' Update acts on each row's state: Added rows are inserted, Modified rows updated,
            ' Deleted rows deleted. Rows left Unchanged since Fill are skipped, so only clicked
            ' rows are written.
            dapCdx.Update(dasCdx, "tblCdx")
            Beep()
        Catch exc As Exception
            ' A failure is shown to the user and the form is still reset afterwards, so edits that
            ' were not written are lost.
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
        Proceso_cancelar()
        Inicializar_Tabla()
        txtRen.Focus()


    End Sub

    ''' <summary>
    ''' Loads every vwCon row with aCve '1', ordered by position, into a new tblCdx and binds it to
    ''' the grid.
    ''' </summary>
    Private Sub Exhibe_Cdx()


        Try

            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strCdx = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(CStr(1)) & " ORDER BY aCve, aPos"

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
            ' A fresh DataSet discards any toggles from an earlier concept that were not saved.
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView

                grdCdx.DataSource = davCdx
                ' When the grid has a current row, the first row is selected.
                If Not grdCdx.CurrentRowIndex = -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)

                End If

            End If


        Catch exc As Exception
            MessageBox.Show(exc.Message) '
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
        ' Sets the print button by whether the new view has rows.
        Botones_ImprimeModifica()
    End Sub

    ''' <summary>
    ''' Sets bolExisteTab and strDesc for the income concept at position strRen; the caller must
    ''' open cnnBDNom first.
    ''' </summary>
    Private Sub Leer_Cdx()

        Try
            bolExisteTab = False

            ' PreparaStr quotes both values, so position "05" is matched as the text '05'.
            strTab = "SELECT * FROM vwCon WHERE aCve = " & PreparaStr(CStr(0)) & " AND aPos = " & PreparaStr(strRen)
            cmdTab = New SqlClient.SqlCommand(strTab, cnnBDNom)
            dapTab.SelectCommand = New SqlClient.SqlCommand(strTab, cnnBDNom)
            darTab = cmdTab.ExecuteReader
            If darTab.HasRows Then
                If darTab.Read Then
                    Try
                        ' The description is read by ordinal, as the view's sixth column; a null
                        ' or non-string value gives an empty description.
                        strDesc = darTab.GetString(5).Trim
                    Catch exc As Exception
                        strDesc = ""
                    End Try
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
    ''' Cancelar stays enabled in both cases; Imprimir is enabled only when rows are loaded.
    ''' </summary>
    Private Sub Botones_ImprimeModifica()

        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(4).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills tblCdx from vwCon rows with aCve '9'; Fill builds the table's columns even when no row
    ''' matches, so the grid has its layout before any lookup.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(1, "9")

        Try
            ' Clear empties the existing DataSet first, so the rows from the earlier concept are
            ' dropped.
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwCon WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same aCve '9' load as Carga_FormatoCdx.
    ''' </summary>
    Private Sub Carga_Cdx1()
        strClave = StrDup(1, "9")

        Try
            dasCdx.Clear()
            cnnBDNomCdx.ConnectionString = modstrcnnBDNom
            cnnBDNomCdx.Open()
            strCdx = "SELECT * FROM vwCon WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDNomCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            dapCdx.Dispose()
            cnnBDNomCdx.Close()
            cnnBDNomCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged, but an empty entry is below the length that triggers a
    ''' lookup.
    ''' </summary>
    Private Sub Inicializar_Registro()
        txtRen.Enabled = True
        txtRen.Text = ""
        ActivarInactivar_Registro(True)
    End Sub

    ''' <summary>
    ''' Turns the Grabar and Imprimir buttons on or off together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        tbaPrincipal.Buttons(2).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
    End Sub

    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        txtRen.Enabled = True
        ActivarInactivar_Registro(True)
    End Sub

    Private Sub Inicializar_Tabla()
        txtRen.Enabled = True
        ActivarInactivar_Registro(True)
        txtRen.Focus()
    End Sub
    ''' <summary>
    ''' Setting bolNuevoCdx makes the next full entry look the number up again, even if it matches
    ''' strRen.
    ''' </summary>
    Private Sub Inicializar_camposTxt()

        txtRen.Text = ""
        Limpiar_Registro()
        lblReg.Text = ""
        ErrorProv.SetError(txtRen, "")
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' The flag only enables or disables the description label; the label's text is always cleared.
    ''' </summary>
    Private Sub ActivarInactivar_Registro(ByVal bolValor As Boolean)

        Limpiar_Registro()
        lblDesc.Enabled = bolValor

    End Sub
    Private Sub Limpiar_Registro()
        lblDesc.Text = ""
    End Sub


    Private Sub ActivarInactivar_BotonesRegistro(ByVal bolValor As Boolean)

    End Sub


    ''' <summary>
    ''' Grabar and Imprimir are enabled only while the view has rows.
    ''' </summary>
    Private Sub Verifica_Botones()

        If davCdx.Count > 0 Then
            tbaPrincipal.Buttons(2).Enabled = True
            tbaPrincipal.Buttons(6).Enabled = True
        Else
            tbaPrincipal.Buttons(2).Enabled = False
            tbaPrincipal.Buttons(6).Enabled = False
        End If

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
    ''' A blank value becomes the unquoted literal NULL; otherwise single quotes are doubled and the
    ''' trimmed text is wrapped in quotes, so " a'b " becomes 'a''b'.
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
    ''' Case 1 stores the Yes/No answer in Respuesta for the caller to read; case 2 only shows a
    ''' warning.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Select
    End Sub

    Private Sub Carga_controles()

    End Sub

    ''' <summary>
    ''' The caller sets intAut and intJ first; character intAut of modOpciones being "1" enables
    ''' menu item intJ.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

End Class
