' Windows form that audits payroll receipts in two directions. The first pages through the stamped
' CFDIs the Utilerias web service reports for the issuer RFC and date range, and lists those whose
' UUID has no NomTim row. The second walks the generated receipts in vwNomCdx2 and lists those
' with no NomTim row for the same folio and employee. Both audits fill the same view, davCdx,
' which is bound to grdCdx and feeds the toolbar report and the bulk cancellation through
' TimbrarClass.cancelar. Helpers pass data through form-level fields (intI, decTot, strFol,
' strUuidSat, bolExisteRegistro and others) instead of arguments, so they must be called in the
' order the driver loops use. Those loops also open the connections the helpers need.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Xml
Imports System.Net.Mail
Imports Microsoft.Win32.Registry
Imports Microsoft.Win32.RegistryKey
Imports System.Management
Imports SF_ConectorWS_TypeLib

Public Class frmNom_AuditoriaSat

#Region "Declaraciones globales"
    ''' <summary>
    ''' Opened by Proceso_LeerFolios and Auditar_RecibosGenerados for the NomTim lookups and
    ''' disposed after their loops; its ConnectionString is set again before every Open.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection 'Base de datos global para cada módulo
    ''' <summary>
    ''' Used only by Leer_Emp during the generated-receipt audit, opened and disposed by
    ''' Auditar_RecibosGenerados.
    ''' </summary>
    Dim cnnBDNomEmp As New SqlConnection 'Base de datos global para cada módulo
    ''' <summary>
    ''' Set up, opened and disposed inside each Leer_Grid call.
    ''' </summary>
    Dim cnnBDCdx As New SqlConnection 'Base de datos global para cada módulo
    ''' <summary>
    ''' Runs the two SUM queries in Asignar_Grid2; must be open while Auditar_RecibosGenerados
    ''' loops.
    ''' </summary>
    Dim cnnBDSum As New SqlConnection 'Base de datos global para cada módulo
    ''' <summary>
    ''' Set up, opened and disposed inside Leer_Grid2 and Leer_RecibosGenerados.
    ''' </summary>
    Dim cnnBDCdx2 As New SqlConnection 'Base de datos global para cada módulo

    Dim strSum As String
    Dim cmdSum As New SqlCommand

#Region "Variables para versión "
    Dim strVersion As String
    Dim cmdVersion As New SqlCommand
    Dim dapVersion As New SqlDataAdapter
#End Region

#Region "Variables para Nom y NomDet"
    Dim cmdNom As New SqlCommand
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim DarNom As SqlDataReader
    Dim davNom As New DataView
    Dim datNom As New DataTable
    Dim strNom As String

#End Region

#Region "Variables para Emp"
    Dim dapEmp As New SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
#End Region


#Region "Variables para presentar informacion"
    Dim cmdCdx As New SqlCommand
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim DarCdx As SqlDataReader
    ''' <summary>
    ''' davCdx is the mismatch list: both audits add rows to it, grdCdx shows it, and the report and
    ''' btnCanc_Click read it; Leer_Grid replaces it with the table's DefaultView.
    ''' </summary>
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim strCdx As String
#End Region

#Region "Variables para presentar informacion"
    Dim cmdCdx2 As New SqlCommand
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim DarCdx2 As SqlDataReader
    ''' <summary>
    ''' davCdx2 holds the rows the generated-receipt audit walks, one Asignar_Grid2 call per row.
    ''' </summary>
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
#End Region

#End Region

#Region "Declaraciones"

    ''' <summary>
    ''' The Load handler replaces one pair with the trimmed mUsuPac/mPswPac, depending on the mode
    ''' modVecNom selects; the other pair keeps these initial values.
    ''' </summary>
    Private userProd As String = "USUARIO_PAC_PRODUCCION"
    Private passProd As String = "CLAVE_PAC_PRODUCCION"
    Private userTest As String = "USUARIO_PAC_PRUEBAS"
    Private passTest As String = "CLAVE_PAC_PRUEBAS"
    Private CertificadoPac As String
    Private ClaveCertPac As String
    Private user As String
    Private pass As String
    ''' <summary>
    ''' Page size sent as limit to buscar; a returned page of exactly this many items makes
    ''' LeerFolios ask for the next page.
    ''' </summary>
    Private intLimite As Integer = 50
    Private folios As String
    Private strFechaInicial As String
    Private strFechaFinal As String
    ''' <summary>
    ''' In LeerFolios, i counts pages to build the offset and j indexes the item within the current
    ''' page array.
    ''' </summary>
    Private i As Integer = 0
    Private j As Integer = 0
    ''' <summary>
    ''' intI is a shared row index: driver For loops write it and Asignar_Grid and Asignar_Grid2
    ''' read it to choose their row. intK counts successful cancellations.
    ''' </summary>
    Private intI As Integer
    Private intK As Integer
    ''' <summary>
    ''' sumTotal adds the totals of non-cancelled CFDIs and sumCance those of cancelled ones;
    ''' LeerFolios resets both on each call.
    ''' </summary>
    Private sumTotal As Decimal
    Private sumCance As Decimal
    ''' <summary>
    ''' intCantidad is the count reported by the first buscar response; intMax is the progress bar
    ''' maximum.
    ''' </summary>
    Private intCantidad As Integer
    Private intMax As Integer
    Private strUUID As String
    Private strSerie As String
    Private strFolio As String
    Private strUuidSat As String
    Private strUuidBd As String
    Private bolTem As Boolean
    ''' <summary>
    ''' Set by Leer_UuidBd and Leer_RecTim; True when NomTim has a matching row, which keeps the
    ''' current row out of davCdx.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    ''' <summary>
    ''' False after the SAT-side audit and True after the generated-receipt audit; it chooses the
    ''' report title.
    ''' </summary>
    Private bolRep As Boolean
    ''' <summary>
    ''' Rebuilt by CreateDataTableFolios at the start of each LeerFolios call.
    ''' </summary>
    Dim dtFolios As New DataTable
    Dim mopenf As New FolderBrowserDialog
    Dim strFol As String
    Dim strSer As String
    ''' <summary>
    ''' Fields for the row being processed, filled by Asignar_Grid, Asignar_Grid2, Leer_Emp and
    ''' btnCanc_Click and overwritten row after row.
    ''' </summary>
    Dim strRfcRec As String
    Dim srNomrec As String
    Dim strFecTim As String
    Dim strFecEmi As String
    Dim strNomRec As String
    Dim strMsgTim As String
    ''' <summary>
    ''' decTot is the current row's amount and decTotT the running total the driver loops build from
    ''' it.
    ''' </summary>
    Dim decTot As Decimal
    Dim decFacT As Decimal
    Dim decDifT As Decimal
    Dim decTotT As Decimal
    Dim intFacT As Integer
    Dim intDifT As Integer
    Dim datFec1 As Date
    Dim datFec2 As Date
    Dim item
    Dim Respuesta
    ''' <summary>
    ''' Set to True by CancelarSf only when the cancellation answer has status 200.
    ''' </summary>
    Dim bolTimbrar As Boolean
    ''' <summary>
    ''' Records whether the audit had any input rows, which decides between the success message and
    ''' the "nothing found" warning.
    ''' </summary>
    Dim bolExiste As Boolean
    Dim strFilFecha As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strCveEmp As String
    Dim strPat As String
    Dim strMat As String
    Dim strSta As String
    Dim decIng As Decimal
    Dim decDed As Decimal
    Dim decNeto As Decimal
#End Region

    Public Sub New()
        InitializeComponent()
        ' The month combo's handler is attached here with AddHandler rather than a Handles clause,
        ' after InitializeComponent has created the control.
        AddHandler cmbMes.SelectedIndexChanged, AddressOf cmbMes_SelectedIndexChanged
    End Sub

    Private Sub frmNom_AuditoriaSat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblRfcEmisor.Text = mRfcEmisor
        txtSerie.Text = mFeSer
        ' Character 22 of modVecNom picks the mode. "1" means test, with chkProd off and mStaFac
        ' 0; anything else means production, with chkProd on and mStaFac 1. mStaFac is later
        ' passed to cancelar.
        If Mid(modVecNom, 22, 1) = "1" Then
            chkProd.Checked = False
            mStaFac = 0
            Try
                ' Trim on Nothing throws, so a missing credential becomes an empty string instead
                ' of stopping the load.
                userTest = mUsuPac.Trim
            Catch ex As Exception
                userTest = ""
            End Try
            Try
                passTest = mPswPac.Trim()
            Catch ex As Exception
                passTest = ""
            End Try
        Else
            chkProd.Checked = True
            mStaFac = 1
            Try
                userProd = mUsuPac.Trim()
            Catch ex As Exception
                userProd = ""
            End Try
            Try
                passProd = mPswPac.Trim
            Catch ex As Exception
                passProd = ""
            End Try
        End If
        ' Runs last so the grid, labels and buttons start in their reset state.
        Inicializar()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Dim blnPreguntar As Boolean = True
        ' Dispatches by button position: 2 resets, 4 prints davCdx and 6 runs the
        ' generated-receipt audit. Each branch swallows its own errors.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Inicio
                Try
                    Inicializar()
                Catch ex As Exception

                End Try
            Case 4 'Imprimir
                Try
                    modFiltros = ""
                    ' The title matches whichever audit filled davCdx.
                    Select Case bolRep
                        Case False
                            mMsg = "RECIBOS TIMBRADOS EN EL SAT QUE NO ESTAN REGISTRADAS EN CONTABILIDAD"
                        Case True
                            mMsg = "RECIBOS GENERADOS EN CONTABILIDAD QUE NO ESTAN TIMBRADOS EN EL SAT"
                    End Select
                    ' The report form reads these module-level values, so they must be set before
                    ' ShowDialog.
                    modDataView = davCdx
                    modImp = "0"
                    mTipRep = 4
                    modRep = 25
                    Dim frmNew As New frmNom_ImpReportes
                    frmNew.ShowDialog()

                    ' After the report closes, an "R" activity with the date range and row count
                    ' is logged through Registra_seguridad.
                    strTipo = "R"
                    strActividad = "Reporte: Auditoria de recibos SAT del " & dtpInicial.Value.Date.ToShortDateString & " al " & dtpFinal.Value.Date.ToShortDateString & ".  " & davCdx.Count.ToString & " recibos duplicados."
                    Registra_seguridad()

                Catch ex As Exception
                End Try
            Case 6
                Try
                    Beep()
                    Respuesta = MessageBox.Show("ESTE PROCESO:" & vbCr & _
                                                "Audita que todos los recibos generados de nómina en contabilidad," & vbCr & _
                                                "se encuentren timbrados en el SAT." & vbCr & vbCr & _
                                                "Confirmar...", _
                                                "Auditar recibos de nómina...", MessageBoxButtons.YesNo, _
                                                MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                    ' Auditar_RecibosGenerados enables btnCanc when it finds rows, but this branch
                    ' disables it straight after. Cancellation is therefore reachable only after
                    ' the SAT-side audit.
                    If Respuesta = vbYes Then
                        Auditar_RecibosGenerados()
                        bolRep = True
                        tbaPrincipal.Buttons(6).Enabled = False
                        btnCanc.Enabled = False
                    End If
                Catch ex As Exception
                End Try
        End Select
    End Sub

#Region "Procedimientos"
    Private Sub Inicializar()
        ' Selects the previous month. January stays at index 0; other months use Month minus 2, so
        ' month 5 gives index 3, the fourth entry.
        If DateTime.Now.Month = 1 Then
            cmbMes.SelectedIndex = System.DateTime.Now.Month() - 1
        Else
            cmbMes.SelectedIndex = System.DateTime.Now.Month() - 2
        End If

        ' Leer_Grid refills the same table, so clearing the filter here makes its DefaultView show
        ' every row again.
        davCdx.RowFilter = Nothing
        Leer_Grid()
        btnLeer.Enabled = True
        btnAudit.Enabled = True
        btnCanc.Enabled = False
        GroupBox2.Enabled = True
        GroupBox4.Enabled = True
        grdCdx.CaptionText = ""
        lblFolSat.Text = ""
        lblTimSat.Text = ""

        lblFolSatT.Text = ""
        lblTimSatT.Text = ""

        ' The print button stays hidden until an audit finds mismatches, and toolbar button 6 is
        ' enabled again.
        tbaPrincipal.Buttons(4).Visible = False
        tbaPrincipal.Buttons(6).Enabled = True
        bolRep = False
        cmbMes.Focus()
    End Sub
    ''' <summary>
    ''' Queries the service page by page and copies each non-cancelled CFDI whose folio is exactly
    ''' 13 characters into dtFolios. Along the way it updates sumTotal, sumCance and intCantidad.
    ''' bolServidor chooses both the endpoint configuration and the credential pair.
    ''' </summary>
    Public Function LeerFolios(ByVal strRFCEmisor As String, _
                                      ByVal strRFCReceptor As String, _
                                      ByVal strFechaInicio As String, _
                                      ByVal strFechaFinal As String, _
                                      ByVal strFolio As String, _
                                      ByVal strSerie As String, _
                                      ByVal bolServidor As Boolean) As System.Data.DataTable
        Try
            ' Recreating the table drops the rows of any earlier call.
            CreateDataTableFolios()
            sumTotal = 0
            sumCance = 0
            Dim parametros As WelveTor.com.sf.ws.Utilerias.ParametrosBuscar
            Dim response As WelveTor.com.sf.ws.Utilerias.ResponseBuscar
            Dim cliente As WelveTor.com.sf.ws.Utilerias.UtileriasPortTypeClient
            intCantidad = 0
            ' These are endpoint configuration names handed to the generated client constructor:
            ' the Https one for production, the Http one for test.
            Dim serviceURL As String = "UtileriasHttpsSoap11Endpoint"
            Dim serviceURL1 As String = "UtileriasHttpSoap11Endpoint"

            ' With Expect100Continue off, requests send their body without first waiting for an
            ' HTTP 100 Continue reply.
            System.Net.ServicePointManager.Expect100Continue = False
            cliente = Nothing

            If bolServidor = True Then
                cliente = New WelveTor.com.sf.ws.Utilerias.UtileriasPortTypeClient(serviceURL)
                user = userProd
                pass = passProd
            Else
                cliente = New WelveTor.com.sf.ws.Utilerias.UtileriasPortTypeClient(serviceURL1)
                user = userTest
                pass = passTest
            End If


            parametros = New WelveTor.com.sf.ws.Utilerias.ParametrosBuscar

            parametros.emisorRFC = strRFCEmisor
            parametros.folio = strFolio
            parametros.serie = strSerie
            ' The receptor RFC is sent only when given; folio and serie are always assigned, even
            ' when empty.
            If strRFCReceptor <> String.Empty Then parametros.receptorRFC = strRFCReceptor
            ' CDate parses the UTC text built by Proceso_LeerFolios. The matching Specified flags
            ' must be True or the proxy leaves the optional values out of the request.
            parametros.fechaTimbradoInicio = CDate(strFechaInicio)
            parametros.fechaTimbradoInicioSpecified = True
            parametros.fechaTimbradoFin = CDate(strFechaFinal)
            parametros.fechaTimbradoFinSpecified = True

            parametros.limit = intLimite
            parametros.limitSpecified = True
            parametros.offset = 0
            parametros.offsetSpecified = True
            response = cliente.buscar(user, pass, parametros)

            ' Pages are processed only when status is the text "200" and cantidad is positive;
            ' otherwise an empty table is returned and intCantidad stays 0.
            If (response.status = "200" And response.cantidad > 0) Then
                intCantidad = response.cantidad
                Dim cfdisArray() As WelveTor.com.sf.ws.Utilerias.CFDIDatos = response.cfdis
                ' Starting i at 1 makes the first follow-up request use offset 50 after this page
                ' at offset 0.
                i = 1
                j = 0

                Try
                    For Each item In response.cfdis
                        '-------------------------------------------------------------------------------------Fecha emision
                        Dim sTemp As String = cfdisArray(j).fechaEmision
                        ' Each service timestamp is converted from UTC to Central Standard Time
                        ' (Mexico) and formatted without an offset.
                        Dim dTemp1 As DateTime = TimeZoneInfo.ConvertTimeFromUtc(sTemp, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)"))
                        Dim strFechaEmi As String = dTemp1.ToString("yyyy-MM-ddTHH:mm:ss")
                        '--------------------------------------------------------------------------------------------------------
                        '-------------------------------------------------------------------------------------Fecha timbrado
                        Dim sTempf As String = cfdisArray(j).fechaTimbrado
                        Dim dTempf As DateTime = TimeZoneInfo.ConvertTimeFromUtc(sTempf, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)"))
                        Dim strFechaTim As String = dTempf.ToString("yyyy-MM-ddTHH:mm:ss")
                        '--------------------------------------------------------------------------------------------------------
                        '-------------------------------------------------------------------------------------Fecha cancelacion
                        Dim fTempz As String
                        ' Cancelled CFDIs add to sumCance and never get a row. Active ones add to
                        ' sumTotal even when the folio filter drops them. For example, an active
                        ' 100 with a 13-character folio, an active 50 with a 10-character folio
                        ' and a cancelled 30 give sumTotal 150, sumCance 30 and one row.
                        If cfdisArray(j).cancelado = True Then
                            sumCance = sumCance + cfdisArray(j).total
                            fTempz = cfdisArray(j).fechaCancelacion
                            Dim dTempz As DateTime = TimeZoneInfo.ConvertTimeFromUtc(fTempz, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)"))
                            fTempz = dTempz.ToString("yyyy-MM-ddTHH:mm:ss")
                        Else
                            sumTotal = sumTotal + cfdisArray(j).total
                            fTempz = String.Empty
                        End If
                        '--------------------------------------------------------------------------------------------------------

                        If cfdisArray(j).cancelado = False Then
                            ' Len of Nothing is 0, so a CFDI without folio is skipped.
                            If Len(cfdisArray(j).folio) = 13 Then
                                Dim row = dtFolios.NewRow()
                                row("Folio") = cfdisArray(j).folio
                                row("Serie") = cfdisArray(j).serie
                                row("Rfc receptor") = cfdisArray(j).receptorRFC
                                row("Nombre del receptor") = cfdisArray(j).receptorNombre
                                row("Uuid") = cfdisArray(j).uuid
                                row("Fecha emision") = strFechaEmi
                                row("Fecha timbrado") = strFechaTim
                                row("Importe") = cfdisArray(j).total
                                ' Every row starts with status "0"; nothing in this form changes
                                ' it.
                                row("status") = "0"
                                dtFolios.Rows.Add(row)
                            End If

                        End If

                        j = j + 1
                    Next
                Catch ex As Exception
                    MessageBox.Show(ex.Message)

                End Try
                ' For 120 results: offset 0 returns 50, and 50 exceeds 49, so offset 50 is
                ' requested and returns 50; offset 100 then returns 20, which ends the loop. An
                ' exactly full last page costs one extra request. A Nothing page also ends the
                ' loop.
                While Not IsNothing(cfdisArray) AndAlso cfdisArray.Length > (intLimite - 1)
                    ' i starts at 1 after the first page and goes up once for each page read,
                    ' even one that failed, so offsets move by whole pages: 50, 100, 150.
                    parametros.offset = intLimite * i
                    parametros.offsetSpecified = True
                    response = cliente.buscar(user, pass, parametros)
                    cfdisArray = response.cfdis
                    If Not IsNothing(cfdisArray) Then
                        j = 0

                        Try
                            '-------------------------------------------------------------------------------------Fecha emision
                            For Each item In cfdisArray
                                ' Same conversion, totals and 13-character filter as the first
                                ' page.
                                Dim pTemp As String = cfdisArray(j).fechaEmision
                                Dim dTemp1 As DateTime = TimeZoneInfo.ConvertTimeFromUtc(pTemp, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)"))
                                Dim strFecEmi As String = dTemp1.ToString("yyyy-MM-ddTHH:mm:ss")
                                '--------------------------------------------------------------------------------------------------------
                                '-------------------------------------------------------------------------------------Fecha timbrado
                                Dim sTempf As String = cfdisArray(j).fechaTimbrado
                                Dim dTempf As DateTime = TimeZoneInfo.ConvertTimeFromUtc(sTempf, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)"))
                                Dim strFecTmb As String = dTempf.ToString("yyyy-MM-ddTHH:mm:ss")
                                '--------------------------------------------------------------------------------------------------------
                                '-------------------------------------------------------------------------------------Fecha cancelacion
                                Dim fTempc As String
                                If cfdisArray(j).cancelado = True Then
                                    sumCance = sumCance + cfdisArray(j).total
                                    fTempc = cfdisArray(j).fechaCancelacion
                                    Dim dTempc As DateTime = TimeZoneInfo.ConvertTimeFromUtc(fTempc, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)"))
                                    fTempc = dTempc.ToString("yyyy-MM-ddTHH:mm:ss")
                                Else
                                    sumTotal = sumTotal + cfdisArray(j).total
                                    fTempc = String.Empty
                                End If
                                If cfdisArray(j).cancelado = False Then
                                    If Len(cfdisArray(j).folio) = 13 Then
                                        Dim row = dtFolios.NewRow()
                                        row("Folio") = cfdisArray(j).folio
                                        row("Serie") = cfdisArray(j).serie
                                        row("Rfc receptor") = cfdisArray(j).receptorRFC
                                        row("Nombre del receptor") = cfdisArray(j).receptorNombre
                                        row("Uuid") = cfdisArray(j).uuid
                                        row("Fecha emision") = strFecEmi
                                        row("Fecha timbrado") = strFecTmb
                                        row("Importe") = cfdisArray(j).total
                                        row("status") = "0"
                                        dtFolios.Rows.Add(row)
                                    End If

                                End If
                                j = j + 1
                            Next

                        Catch ex As Exception
                            MessageBox.Show(ex.Message)
                        End Try
                        i = i + 1
                    End If
                End While
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Returns whatever was collected. After a failure, whose error is shown, the caller gets a
        ' partial table and partial totals.
        Return (dtFolios)

    End Function
    ''' <summary>
    ''' Reads row intI of dgvList into the shared fields and looks its UUID up in NomTim. The row is
    ''' appended to davCdx only when no match exists. cnnBDNom must already be open.
    ''' </summary>
    Private Sub Asignar_Grid()
        Try
            ' Each cell is read in its own Try, so a missing column or failed conversion yields a
            ' blank or zero and the row is still checked.
            strFol = dgvList.Rows(intI).Cells("Folio").Value
        Catch ex As Exception
            strFol = ""
        End Try

        Try
            strSer = dgvList.Rows(intI).Cells("Serie").Value
        Catch ex As Exception
            strSer = ""
        End Try

        Try
            strRfcRec = dgvList.Rows(intI).Cells("Rfc receptor").Value
        Catch ex As Exception
            strRfcRec = ""
        End Try

        Try
            strNomRec = dgvList.Rows(intI).Cells("Nombre del receptor").Value
        Catch ex As Exception
            strNomRec = ""
        End Try

        Try
            strFecEmi = dgvList.Rows(intI).Cells("Fecha emision").Value
        Catch ex As Exception
            strFecEmi = ""
        End Try

        Try
            strFecTim = dgvList.Rows(intI).Cells("Fecha timbrado").Value
        Catch ex As Exception
            strFecTim = ""
        End Try

        Try
            decTot = dgvList.Rows(intI).Cells("Importe").Value
        Catch ex As Exception
            decTot = 0
        End Try

        Try
            strUuidSat = dgvList.Rows(intI).Cells("Uuid").Value
        Catch ex As Exception
            strUuidSat = ""
        End Try

        ' decTot keeps this row's amount whether or not a match is found, so the caller's decTotT
        ' sums every SAT row, not only the unmatched ones.
        Leer_UuidBd()

        If bolExisteRegistro = False Then
            Try
                ' AddNew on the view appends a row to tabCdx; the columns set here must exist in
                ' the vwAfs result Leer_Grid loaded.
                With davCdx.AddNew
                    .BeginEdit()
                    .Item("aFol") = strFol
                    .Item("aSer") = strSer
                    .Item("aRfcRec") = strRfcRec
                    .Item("aNomRec") = strNomRec
                    .Item("aFecEmi") = strFecEmi
                    .Item("aFecTim") = strFecTim
                    .Item("aTot") = decTot
                    .Item("aUuid") = strUuidSat
                    .Item("aSta") = "0"
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Reads row intI of davCdx2 and fills the employee's RFC and name. It then recomputes the net
    ''' amount from NomNom and looks for a NomTim row with the same folio and employee, appending
    ''' the receipt to davCdx when none exists. cnnBDNomEmp, cnnBDSum and cnnBDNom must all be open.
    ''' </summary>
    Private Sub Asignar_Grid2()
        Try
            strFolio = davCdx2.Item(intI)("aFolNom").ToString.Trim
        Catch ex As Exception
            strFolio = ""
        End Try

        Try
            strCveEmp = davCdx2.Item(intI)("aCve").ToString.Trim
        Catch ex As Exception
            strCveEmp = ""
        End Try

        ' Series is always blank for receipts from this audit.
        Try
            strSer = ""
        Catch ex As Exception
            strSer = ""
        End Try

        ' Needs strCveEmp set just above; fills strRfcRec and strNomRec, or leaves them blank when
        ' the employee is not found.
        Leer_Emp()

        Try
            strFecEmi = davCdx2.Item(intI)("aFec1").ToString.Trim
        Catch ex As Exception
            strFecEmi = ""
        End Try

        Try
            strFecTim = davCdx2.Item(intI)("aFec2").ToString.Trim
        Catch ex As Exception
            strFecTim = ""
        End Try

        Try
            decTot = CDec(davCdx2.Item(intI)("aImp"))
        Catch ex As Exception
            decTot = 0
        End Try

        ' The type and status literals are embedded through PreparaStr as '0' and '1'; the
        ' employee and folio go in as parameters.
        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = @Emp" & _
                " AND NomNom_Tip = " & PreparaStr("0") & _
                " AND NomNom_FolNom = @FolNom" & _
                " AND NomNom_Sta = " & PreparaStr("1")

        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Emp", ValorParametro(strCveEmp))
        cmdSum.Parameters.AddWithValue("@FolNom", ValorParametro(strFolio))
        Try
            ' SUM over no rows yields DBNull, and converting it to Decimal throws, so an empty sum
            ' becomes 0 here.
            decIng = cmdSum.ExecuteScalar
        Catch ex As Exception
            decIng = 0

        End Try

        strSum = "SELECT SUM(NomNom_Ext) FROM NomNom WHERE NomNom_Emp = @Emp" & _
                " AND NomNom_Tip = " & PreparaStr("1") & _
                " AND NomNom_FolNom = @FolNom" & _
                " AND NomNom_Sta = " & PreparaStr("1")
        cmdSum = New SqlCommand(strSum, cnnBDSum)
        cmdSum.Parameters.AddWithValue("@Emp", ValorParametro(strCveEmp))
        cmdSum.Parameters.AddWithValue("@FolNom", ValorParametro(strFolio))
        Try
            decDed = cmdSum.ExecuteScalar
        Catch ex As Exception
            decDed = 0
        End Try

        ' Replaces the aImp amount read above. Example: 1500.00 of type 0 and 200.00 of type 1
        ' give 1300.00; with no type 1 rows the result is 1500.00.
        decTot = decIng - decDed

        Try
            strUUID = ""
        Catch ex As Exception
            strUUID = ""
        End Try

        ' Uses strFolio and strCveEmp set earlier in this method and sets bolExisteRegistro.
        Leer_RecTim()

        If bolExisteRegistro = False Then
            Try
                With davCdx.AddNew
                    .BeginEdit()
                    .Item("aFol") = strFolio
                    .Item("aSer") = strSer
                    .Item("aRfcRec") = strRfcRec
                    .Item("aNomRec") = strNomRec
                    .Item("aFecEmi") = strFecEmi
                    .Item("aFecTim") = strFecTim
                    .Item("aTot") = decTot
                    ' Left empty, which makes btnCanc_Click skip these rows.
                    .Item("aUuid") = strUUID
                    .Item("aSta") = "0"
                    .Item("aEmp") = strCveEmp
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Columns added without a type hold text; their names must match the ones LeerFolios writes
    ''' and Asignar_Grid reads.
    ''' </summary>
    Public Sub CreateDataTableFolios()
        dtFolios = New DataTable("Folios")
        dtFolios.Columns.Add("Folio")
        dtFolios.Columns.Add("Serie")
        dtFolios.Columns.Add("Rfc receptor")
        dtFolios.Columns.Add("Nombre del receptor")
        dtFolios.Columns.Add("Uuid")
        dtFolios.Columns.Add("Fecha emision")
        dtFolios.Columns.Add("Fecha timbrado")
        dtFolios.Columns.Add("Importe")
        dtFolios.Columns.Add("status")

    End Sub
    Public Sub formatDGVList()
        dgvList.ReadOnly = True
        dgvList.AllowUserToAddRows = False
        dgvList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvList.AllowUserToResizeColumns = False
        dgvList.AllowUserToResizeRows = False
        dgvList.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        dgvList.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.Single
        dgvList.AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
        dgvList.AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
        dgvList.RowTemplate.ReadOnly = True
        dgvList.RowTemplate.Resizable = DataGridViewTriState.False
        dgvList.RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgvList.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgvList.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgvList.ColumnHeadersVisible = True
        dgvList.RowHeadersVisible = False
        Dim style As New DataGridViewCellStyle
        style.BackColor = Color.WhiteSmoke
        dgvList.AlternatingRowsDefaultCellStyle = style
        ' The selloDigital and selloSAT width rules apply only if such columns exist; dtFolios has
        ' neither.
        dgvList.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        Dim column As DataGridViewColumn
        For Each column In dgvList.Columns
            If column.Name = "selloDigital" Then column.Width = 90
            If column.Name = "selloSAT" Then column.Width = 80
        Next
        ' Index 7 is Importe, and like every dtFolios column it holds text, so the sort compares
        ' strings. With fewer than eight columns, as before any data is bound, no sort is done.
        If dgvList.Columns.Count > 7 Then dgvList.Sort(dgvList.Columns(7), System.ComponentModel.ListSortDirection.Ascending)
        dgvList.ClearSelection()

    End Sub
    ''' <summary>
    ''' Trims column names and each cell's text in place.
    ''' </summary>
    Public Sub TrimDataGridView(ByVal dgv As DataGridView)
        Try
            Dim column As DataGridViewColumn
            For Each column In dgv.Columns
                column.Name = column.Name.Trim()
            Next
            Dim row As DataGridViewRow
            For Each row In dgv.Rows
                For intI As Integer = 0 To row.Cells.Count - 1
                    ' A cell whose Value is Nothing makes ToString throw, which silently ends the
                    ' whole pass and leaves later cells untrimmed.
                    row.Cells(intI).Value = row.Cells(intI).Value.ToString().Trim()
                Next
            Next

        Catch ex As Exception
        End Try

    End Sub
    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvList.CellClick
        ' A header click has RowIndex -1 and is ignored. Otherwise positions 0, 1 and 6 of the
        ' selected-cell collection feed strFolio, strSerie, strUUID and the label.
        If e.RowIndex <> -1 Then
            strFolio = dgvList.SelectedCells(0).Value
            strSerie = dgvList.SelectedCells(1).Value
            strUUID = dgvList.SelectedCells(6).Value
            lblUUID.Text = strFolio & " - " & strSerie & " - " & strUUID
        End If

    End Sub
    Private Sub btnLeerFolios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeer.Click
        Proceso_LeerFolios()

    End Sub
    ''' <summary>
    ''' Drives the SAT-side comparison: rebuilds the mismatch view, fetches the CFDIs for the chosen
    ''' range and checks each against NomTim. It does nothing when the issuer RFC label is empty.
    ''' </summary>
    Private Sub Proceso_LeerFolios()
        Cursor.Current = Cursors.WaitCursor
        If Not lblRfcEmisor.Text = String.Empty Then
            dgvList.DataSource = Nothing
            ' Empties davCdx so results from an earlier audit are not mixed in.
            Leer_Grid()
            ' Stretches the chosen days to cover 00:00:00 of the first through 23:59:59 of the
            ' last.
            dtpInicial.Value = New Date(dtpInicial.Value.Year, dtpInicial.Value.Month, dtpInicial.Value.Day, 0, 0, 0)
            dtpFinal.Value = New Date(dtpFinal.Value.Year, dtpFinal.Value.Month, dtpFinal.Value.Day, 23, 59, 59)

            ' The local day bounds are shifted to UTC with the same zone LeerFolios converts back
            ' from, then written with a Z suffix and zero milliseconds.
            strFechaInicial = TimeZoneInfo.ConvertTimeToUtc(dtpInicial.Value, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)")).ToString("yyyy-MM-ddTHH:mm:ss.000Z")
            strFechaFinal = TimeZoneInfo.ConvertTimeToUtc(dtpFinal.Value, TimeZoneInfo.FindSystemTimeZoneById("Central Standard Time (Mexico)")).ToString("yyyy-MM-ddTHH:mm:ss.000Z")

            formatDGVList()
            ' chkProd decides the endpoint and credentials. The grid is formatted again after
            ' trimming so sorting sees trimmed values.
            dgvList.DataSource = LeerFolios(lblRfcEmisor.Text.Trim(), txbRFCReceptor.Text.Trim(), strFechaInicial, strFechaFinal, txbFolio.Text, txbSerie.Text, chkProd.Checked)
            TrimDataGridView(dgvList)
            formatDGVList()
            lblFolios.Text = intCantidad.ToString()
            lblTotCanc.Text = sumCance.ToString("C2")
            ' AllowUserToAddRows is off, so RowCount is exactly the number of CFDIs to check.
            intMax = dgvList.RowCount
            Parametros_ProgressBar()
            decTotT = 0

            ' Leer_UuidBd runs on this connection for each row of the loop below.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            For intI = 0 To dgvList.RowCount - 1
                PBar1.PerformStep()
                Asignar_Grid()
                decTotT = decTotT + decTot
            Next
            cnnBDNom.Close()
            cnnBDNom.Dispose()

            davCdx.Sort = "aFol"
            ' The amount labels show the total of all SAT rows read, while the count labels show
            ' only the unmatched rows.
            lblTimSat.Text = Format(decTotT, "#,##0.00")
            lblFolSat.Text = davCdx.Count.ToString

            lblTimSatT.Text = Format(decTotT, "#,##0.00")
            lblFolSatT.Text = davCdx.Count.ToString

            PBar1.Visible = False
            ' When mismatches exist, reading and the date and filter groups stay locked until
            ' Inicializar.
            If davCdx.Count > 0 Then
                btnLeer.Enabled = False
                btnAudit.Enabled = True
                GroupBox2.Enabled = False
                GroupBox4.Enabled = False
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' After confirmation, runs the SAT-side comparison and then recomputes the summary over the
    ''' unmatched rows only.
    ''' </summary>
    Private Sub btnAudit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAudit.Click
        Beep()
        Respuesta = MessageBox.Show("ESTE PROCESO:" & vbCr & _
                                    "Audita que todos los recibos de nómina timbrados en el SAT," & vbCr & _
                                    "se encuentren registrados en contabilidad." & vbCr & vbCr & _
                                    "Confirmar...", _
                                    "Auditar recibos de nómina...", MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            tbaPrincipal.Buttons(6).Enabled = False
            Proceso_LeerFolios()

            ' Tells "all matched" apart from "nothing was read" when davCdx ends empty.
            If dgvList.RowCount > 0 Then bolExiste = True Else bolExiste = False

            decTotT = 0
            ' This overwrites lblFolSat and lblTimSat with the unmatched total; lblTimSatT keeps
            ' the total of every SAT row.
            For intI = 0 To davCdx.Count - 1
                Try
                    decTot = CDec(davCdx.Item(intI)("aTot"))
                Catch ex As Exception
                    decTot = 0
                End Try
                decTotT = decTotT + decTot
            Next
            lblFolSat.Text = davCdx.Count.ToString
            lblTimSat.Text = Format(decTotT, "#,##0.00")

            PBar1.Visible = False
            Cursor.Current = Cursors.Default
            ' With mismatches, cancellation and printing become available; otherwise the result
            ' message is shown and the form resets.
            If davCdx.Count > 0 Then
                btnAudit.Enabled = False
                btnCanc.Enabled = True
                grdCdx.CaptionText = "RECIBOS TIMBRADOS EN EL SAT QUE NO ESTAN REGISTRADAS EN CONTABILIDAD"
                tbaPrincipal.Buttons(4).Visible = True
            Else
                If bolExiste = True Then
                    MessageBox.Show("Auditoria existosa..." & vbCr & "Si coinciden los recibos en SAT vs contabilidad.", "Fin de auditoria...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No hay recibos timbrados..." & vbCr, "Fin de auditoria...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Inicializar()
            End If
        End If

    End Sub
    ''' <summary>
    ''' After confirmation, cancels the CFDI of each davCdx row that has a UUID, logging each
    ''' attempt, then reports how many succeeded and resets the form.
    ''' </summary>
    Private Sub btnCanc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCanc.Click
        Beep()
        Respuesta = MessageBox.Show("ESTE PROCESO:" & vbCr & _
                                    "Cancela todos los recibos timbrados en el SAT," & vbCr & _
                                    "que no se tienen registrados en contabilidad." & vbCr & vbCr & _
                                    "Confirmar...", _
                                    "Cancelar recibos...", MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Cursor.Current = Cursors.WaitCursor
            intK = 0
            For intI = 0 To davCdx.Count - 1

                Try
                    ' Each field falls back to blank or zero on its own, so a bad column does not
                    ' stop the loop.
                    strFol = davCdx.Item(intI)("aFol")
                Catch ex As Exception
                    strFol = ""
                End Try

                Try
                    strSer = davCdx.Item(intI)("aSer")
                Catch ex As Exception
                    strSer = ""
                End Try

                Try
                    strRfcRec = davCdx.Item(intI)("aRfcRec")
                Catch ex As Exception
                    strRfcRec = ""
                End Try

                Try
                    strNomRec = davCdx.Item(intI)("aNomRec").Trim
                Catch ex As Exception
                    strNomRec = ""
                End Try

                Try
                    strFecEmi = davCdx.Item(intI)("aFecEmi")
                Catch ex As Exception
                    strFecEmi = ""
                End Try

                Try
                    strFecTim = davCdx.Item(intI)("aFecTim")
                Catch ex As Exception
                    strFecTim = ""
                End Try

                Try
                    decTot = CDec(davCdx.Item(intI)("aTot"))
                Catch ex As Exception
                    decTot = 0
                End Try

                Try
                    ' mUuid is the value CancelarSf reads to build its request.
                    mUuid = davCdx.Item(intI)("aUuid")
                Catch ex As Exception
                    mUuid = ""
                End Try

                ' Rows without a UUID are skipped and not logged, so every receipt from the
                ' generated-receipt audit is skipped.
                If mUuid <> "" Then
                    CancelarSf()
                    If bolTimbrar = True Then
                        intK = intK + 1
                        strActividad = "Baja exitosa auditoria Sat: Folio " & strFol & "  " & strRfcRec & "  " & strFecEmi
                    Else
                        strActividad = "Error baja auditoria Sat: Folio " & strFol & "  " & strRfcRec & "  " & strFecEmi
                    End If
                    strTipo = "B"
                    Registra_seguridad()
                Else
                    strMsgTim = "Este recibo no fué timbrado."
                End If
            Next
            Beep()

            ' Skipped rows still count in davCdx.Count. Three rows with one blank UUID and two
            ' successes end with the "2 de 3" warning.
            If intK = davCdx.Count Then
                MessageBox.Show("Cancelación existosa." & vbCr & "Fueron cancelados " & intK.ToString & " recibos.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Fueron cancelados " & intK.ToString & " de " & davCdx.Count.ToString & " recibos.", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            Cursor.Current = Cursors.Default
            Inicializar()
        End If

    End Sub
    ''' <summary>
    ''' Looks up strUuidSat in NomTim on the already open cnnBDNom and sets bolExisteRegistro when a
    ''' row exists. Only the first row is read, and its column at ordinal 7 goes to strUuidBd. On an
    ''' error the message is shown and bolExisteRegistro stays False, so the row is listed as
    ''' missing.
    ''' </summary>
    Private Sub Leer_UuidBd()
        Try

            strUuidBd = ""
            bolExisteRegistro = False
            strNom = "SELECT * FROM NomTim WHERE NomTim_FeUuid = @Uuid"
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Uuid", ValorParametro(strUuidSat))
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            DarNom = cmdNom.ExecuteReader()
            If DarNom.HasRows = True Then
                If DarNom.Read Then
                    Try
                        strUuidBd = DarNom.GetString(7).Trim
                    Catch ex As Exception
                        strUuidBd = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            DarNom.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads tabCdx from vwAfs and binds its default view to grdCdx as davCdx, giving both audits
    ''' an empty-started list with the columns their AddNew calls fill.
    ''' </summary>
    Private Sub Leer_Grid()
        Try
            ' Clear removes rows but keeps the table, so Fill reuses it and DefaultView is the
            ' same view object each time.
            dasCdx.Clear()
            cnnBDCdx.ConnectionString = modstrcnnBDNom
            cnnBDCdx.Open()
            ' Loads only rows whose aFol equals this literal; the view's columns come from vwAfs.
            strCdx = "SELECT * FROM vwAfs WHERE aFol  = " & PreparaStr("aaaaa")
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            ' The connection is disposed here, which is why its ConnectionString is set again
            ' before each Open.
            dapCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub
    Private Sub Parametros_ProgressBar()
        ' Each PerformStep in the driver loops advances one row from 0 up to intMax.
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Builds a quoted SQL literal. Blank input gives the unquoted word NULL; otherwise single
    ''' quotes are doubled and the trimmed text is wrapped, so " ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Blank input becomes DBNull.Value; anything else is passed trimmed.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function
    ''' <summary>
    ''' Copies datFec1 and datFec2 into the two date pickers.
    ''' </summary>
    Private Sub Asignar_Fechas()
        dtpInicial.Value = datFec1
        dtpFinal.Value = datFec2
    End Sub
    ''' <summary>
    ''' Sends a cancellation for mUuid through TimbrarClass.cancelar, using the module's PAC user,
    ''' password, certificate and key paths, key password and mStaFac. It sets bolTimbrar and
    ''' strMsgTim from the XML answer and returns that answer with its wrapper tags removed.
    ''' </summary>
    Function CancelarSf()
        bolTimbrar = False
        ' Crear instancia del objeto para cancelar.
        Dim timbrar As New TimbrarClass()
        Dim xml As New XmlDocument()
        ' With no resolver, nothing external is fetched while the answer is parsed.
        xml.XmlResolver = Nothing
        Dim timbre As String
        ' The UUID is joined to the literal |02 exactly as shown.
        Dim Sello As String = mUuid & "|02"

        timbre = timbrar.cancelar(mUsuPac, mPswPac, mFeRutCer, mFeRutSel, mFeSelPsw, Sello, mStaFac)

        ' The wrapper element is removed from the reply text before LoadXml.
        Dim strTemp2 As String = timbre.Replace("<CFDIResultadoCancelacion>", "")
        timbre = strTemp2.Replace("</CFDIResultadoCancelacion>", "")
        Try

            xml.LoadXml(timbre)

            Try

                ' bolTimbrar is set before the messages are read, so an answer with fewer than two
                ' mensaje elements still counts as success while strMsgTim holds the exception
                ' text.
                If xml.GetElementsByTagName("status")(0).InnerText = "200" Then
                    bolTimbrar = True
                End If
                strMsgTim = xml.GetElementsByTagName("mensaje")(0).InnerText & "  " & xml.GetElementsByTagName("mensaje")(1).InnerText

            Catch ex As Exception
                strMsgTim = ex.Message
            End Try
        Catch ex As Exception
            strMsgTim = ex.Message
        End Try
        Return timbre

    End Function
    ''' <summary>
    ''' Audits in the other direction. It loads generated receipts into davCdx2, opens the three
    ''' connections its helpers use and runs Asignar_Grid2 on each row. Then it closes them and sets
    ''' the summary labels, buttons and messages the same way btnAudit_Click does.
    ''' </summary>
    Private Sub Auditar_RecibosGenerados()
        Leer_Grid()
        Leer_RecibosGenerados()
        ' The progress bar maximum is the number of generated receipts, not the mismatch count.
        intMax = davCdx2.Count
        Parametros_ProgressBar()
        decTotT = 0

        ' All three connections must be open before the loop: Leer_Emp, the SUM queries and
        ' Leer_RecTim each use their own.
        cnnBDNomEmp.ConnectionString = modstrcnnBDNom
        cnnBDNomEmp.Open()

        cnnBDSum.ConnectionString = modstrcnnBDNom
        cnnBDSum.Open()

        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()

        For intI = 0 To davCdx2.Count - 1
            PBar1.PerformStep()
            Asignar_Grid2()
            decTotT = decTotT + decTot
        Next

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        cnnBDNomEmp.Close()
        cnnBDNomEmp.Dispose()

        cnnBDNom.Close()
        cnnBDNom.Dispose()

        davCdx.Sort = "aFol"
        ' As in the SAT-side audit, the amount labels here cover every generated receipt while the
        ' counts cover only unmatched ones.
        lblTimSat.Text = Format(decTotT, "#,##0.00")
        lblFolSat.Text = davCdx.Count.ToString

        lblTimSatT.Text = Format(decTotT, "#,##0.00")
        lblFolSatT.Text = davCdx.Count.ToString

        If davCdx2.Count > 0 Then
            bolExiste = True
        Else
            bolExiste = False
        End If

        ' Recomputes the amount over the unmatched rows only. CurrentRowIndex moves the grid
        ' selection through each row as it goes.
        decTotT = 0
        For intI = 0 To davCdx.Count - 1
            grdCdx.CurrentRowIndex = intI
            Try
                decTot = CDec(davCdx.Item(intI)("aTot"))
            Catch ex As Exception
                decTot = 0
            End Try
            decTotT = decTotT + decTot
        Next
        lblFolSat.Text = davCdx.Count.ToString
        lblTimSat.Text = Format(decTotT, "#,##0.00")

        PBar1.Visible = False
        Cursor.Current = Cursors.Default
        If davCdx.Count > 0 Then
            btnAudit.Enabled = False
            btnCanc.Enabled = True
            grdCdx.CaptionText = "RECIBOS GENERADOS EN CONTABILIDAD QUE NO ESTAN TIMBRADOS EN EL SAT"
            tbaPrincipal.Buttons(4).Visible = True
        Else
            If bolExiste = True Then
                MessageBox.Show("Auditoria existosa..." & vbCr & "Si coinciden los recibos generados en contabilidad vs timbrados en el SAT.", "Fin de auditoria...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("No hay recibos generados..." & vbCr, "Fin de auditoria...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            Inicializar()
        End If

    End Sub

    ''' <summary>
    ''' Refills davCdx2 through Leer_Grid2 and copies every davCdx row into it, with each field
    ''' defaulting to blank, zero or status "0" on a read failure.
    ''' </summary>
    Private Sub Asignar_Cdx2()
        Leer_Grid2()

        For intI = 0 To davCdx.Count - 1

            Try
                strFol = davCdx.Item(intI)("aFol").ToString
            Catch ex As Exception
                strFol = ""
            End Try

            Try
                strSer = davCdx.Item(intI)("aSer").ToString
            Catch ex As Exception
                strSer = ""
            End Try

            Try
                strRfcRec = davCdx.Item(intI)("aRfcRec").ToString
            Catch ex As Exception
                strRfcRec = ""
            End Try

            Try
                strNomRec = davCdx.Item(intI)("aNomRec").ToString
            Catch ex As Exception
                strNomRec = ""
            End Try

            Try
                strFecEmi = davCdx.Item(intI)("aFecEmi")
            Catch ex As Exception
                strFecEmi = ""
            End Try

            Try
                strFecTim = davCdx.Item(intI)("aFecTim")
            Catch ex As Exception
                strFecTim = ""
            End Try

            Try
                decTot = CDec(davCdx.Item(intI)("aTot"))
            Catch ex As Exception
                decTot = 0
            End Try

            Try
                strUUID = davCdx.Item(intI)("aUuid").ToString
            Catch ex As Exception
                strUUID = ""
            End Try

            Try
                strSta = davCdx.Item(intI)("aSta").ToString
            Catch ex As Exception
                strSta = "0"
            End Try


            Try
                With davCdx2.AddNew
                    .BeginEdit()
                    .Item("aFol") = strFol
                    .Item("aSer") = strSer
                    .Item("aRfcRec") = strRfcRec
                    .Item("aNomRec") = strNomRec
                    .Item("aFecEmi") = strFecEmi
                    .Item("aFecTim") = strFecTim
                    .Item("aTot") = decTot
                    .Item("aUuid") = strUUID
                    .Item("aSta") = strSta
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Like Leer_Grid, but it reads through modstrcnnBDOpe into tabCdx2 and binds no grid.
    ''' </summary>
    Private Sub Leer_Grid2()
        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM vwAfs WHERE aFol  = " & PreparaStr("aaaaa")
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills davCdx2 with the vwNomCdx2 rows whose aSta is '1'; Auditar_RecibosGenerados then walks
    ''' them.
    ''' </summary>
    Private Sub Leer_RecibosGenerados()
        Try
            dasCdx2.Clear()
            cnnBDCdx2.ConnectionString = modstrcnnBDNom
            cnnBDCdx2.Open()
            strCdx2 = "SELECT * FROM vwNomCdx2 WHERE aSta  = " & PreparaStr("1")
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCdx2)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            dapCdx2.Dispose()
            cnnBDCdx2.Close()
            cnnBDCdx2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks for a NomTim row with folio strFolio and employee strCveEmp on the already open
    ''' cnnBDNom. It sets bolExisteRegistro and strUuidBd the same way Leer_UuidBd does.
    ''' </summary>
    Private Sub Leer_RecTim()
        Try

            strUuidBd = ""
            bolExisteRegistro = False
            strNom = "SELECT * FROM NomTim WHERE NomTim_Fol = @Fol" & _
                    " AND NomTim_Emp = @Emp"
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Fol", ValorParametro(strFolio))
            cmdNom.Parameters.AddWithValue("@Emp", ValorParametro(strCveEmp))
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            DarNom = cmdNom.ExecuteReader()
            If DarNom.HasRows = True Then
                If DarNom.Read Then
                    Try
                        strUuidBd = DarNom.GetString(7).Trim
                    Catch ex As Exception
                        strUuidBd = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Exit Sub
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            DarNom.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Executes whatever SQL text strVersion holds on cnnBDNom, which must already be open; any
    ''' failure is silently ignored.
    ''' </summary>
    Private Sub Actualiza_BDNom()
        Try

            cmdVersion = New SqlCommand(strVersion, cnnBDNom)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDNom)
            cmdVersion.ExecuteNonQuery()

        Catch ex As Exception
            Exit Sub
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the NomEmp row for strCveEmp on cnnBDNomEmp and takes its RFC from ordinal 1 and its
    ''' name parts from ordinals 3, 4 and 5. Any failure leaves the blanks set at the start.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            strRfcRec = ""
            ' strNom also holds the SQL text in Leer_UuidBd and Leer_RecTim, which assign it again
            ' before each use.
            strNom = ""
            strPat = ""
            strMat = ""
            strNomRec = ""

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", ValorParametro(strCveEmp))
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows = True Then
                If darEmp.Read Then
                    Try
                        strRfcRec = darEmp.GetString(1).Trim
                    Catch ex As Exception
                        strRfcRec = ""
                    End Try

                    Try
                        strNom = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try

                    Try
                        strPat = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        strPat = ""
                    End Try

                    Try
                        strMat = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        strMat = ""
                    End Try

                    ' Parts are joined with single spaces even when blank, so "A", "B" and an
                    ' empty third part give "A B " with a trailing space.
                    strNomRec = strNom & " " & strPat & " " & strMat

                End If
            End If

        Catch ex As Exception
            Exit Sub
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
        End Try
    End Sub
#End Region

End Class
