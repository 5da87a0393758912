Imports System.Data.SqlClient
Imports System.Xml

Public Class frmNom_ConsultarNominas
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared connection to the payroll database, used by Exhibe_Nominas, Cargar_Neto,
    ''' Actualiza_datos, Leer_Prenomina and the reset on the logo. Each routine sets
    ''' ConnectionString again before Open and closes and disposes it when done, except the reset,
    ''' where Actualiza_DatosNom expects the caller to have opened it already.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    ''' <summary>
    ''' Connection to the accounting database, used by PruebaConexion_BDCnt, Leer_ParametrosCnt and
    ''' Actualiza_datosCnt, each of which opens it, closes it and disposes it.
    ''' </summary>
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDNom2 As New SqlConnection
    Dim cnnBDNomFol As New SqlConnection
    Dim cnnBDNomFolio As New SqlConnection
    Dim cnnBDTim As New SqlConnection

    Dim dapFol As New SqlDataAdapter
    Dim cmdFol As New SqlCommand
    Dim darFol As SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String

    Dim dapTim As New SqlDataAdapter
    Dim cmdTim As New SqlCommand
    Dim darTim As SqlDataReader
    Dim dasTim As New DataSet
    Dim strTim As String
    Dim datTim As New DataTable
    Dim davTim As New DataView

    Dim dapCdx As New SqlDataAdapter
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim dasCdx As New DataSet
    Dim strCdx As String
    Dim datCdx As New DataTable
    Dim davCdx As New DataView

    Dim dapCnt As New SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim darCnt As SqlDataReader
    Dim cmdCnt As New SqlCommand
    Dim davCnt As New DataView
    Dim strCnt As String

    Dim davDoc As New DataView
    Dim dapDoc As New SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim strDoc As String
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader

    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim cmdNom As New SqlCommand
    Dim strNom As String
    Dim davNom As New DataView
    Dim darNom As SqlDataReader
    Dim datNom As New DataTable

    Dim dapNomNom As New SqlDataAdapter
    Dim darNomNom As SqlDataReader
    Dim dasNomNom As New DataSet
    Dim cmdNomNom As New SqlCommand
    Dim strNomNom As String
    Dim davNomNom As New DataView
    Dim datNomNom As New DataTable

    Dim dapCdx2 As New SqlDataAdapter
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim dasCdx2 As New DataSet
    Dim strCdx2 As String
    Dim datCdx2 As New DataTable
    Dim davCdx2 As New DataView

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    Dim cmdFolio As New SqlCommand
    ''' <summary>
    ''' Command text that Genera_folio runs through ExecuteScalar; the stored procedure's single
    ''' value becomes intFolio.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolNom "
    Dim strFolio As String
    Dim dr1, dr2 As DataRow

    Dim bolExisteGpo As Boolean
    Dim bolExisteFol As Boolean
    Dim bolExisteNom As Boolean
    Dim bolExisteRegistro As Boolean
    Dim bLoad As Boolean = True
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    ''' <summary>
    ''' Eleven slots (indexes 0 to 10). Msg_Error fills indexes 0 through 7.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    Dim intFolio As Integer
    Dim intMax, intMes As Integer
    Dim strClaveIns As String = ""
    ''' <summary>
    ''' Key of the NomPrm row that Leer_Folio reads.
    ''' </summary>
    Dim strClavePrm As String = "0001"
    ''' <summary>
    ''' Key of the CntPrm row that Leer_ParametrosCnt reads.
    ''' </summary>
    Dim strClaveCnt As String = "0001"

    Dim decCan As Decimal = 0
    Dim strFec1, strFec2, strMsg As String
    Dim strFiltro As String
    Dim strFolNom As String
    ''' <summary>
    ''' "1" only when the accounting database answered, the current accounting month is not audited,
    ''' and the interface is not switched off in modVecNom. Any other outcome leaves "0". The cancel
    ''' branch checks it before touching CntCdx.
    ''' </summary>
    Dim staCnx As String
    Dim strClavePol As String
    Dim strArch As String
    Dim strPrm As String
    ''' <summary>
    ''' Working totals for Cargar_Neto. They are recomputed for every grid row, and each one falls
    ''' back to 0 when its query fails.
    ''' </summary>
    Dim decTotIng, decTotDed, decSubEmp, decTotal As Decimal
    Dim strTabC As String
    Dim strStaNom As String
    Dim strDesc As String
    Dim strPsw As String
    Dim strPerPago As String
    ''' <summary>
    ''' Stamp status of the folio typed in txtFolNom, as read by Leer_FolNom. "1" makes the cancel
    ''' branch ask for the extra password and cancel the UUIDs through CancelarSf.
    ''' </summary>
    Dim strStaTim As String
    Dim strTipNom As String
    Dim strMsgTim As String
    Dim strClave As String
    Dim datFec1, datFec2 As Date
    ''' <summary>
    ''' Set by CancelarSf. True only when the response's first status element reads "200".
    ''' </summary>
    Dim bolTimbrar As Boolean
    Dim CertificadoPac As String
    Dim ClaveCertPac As String
    Dim strEmp As String
    Dim strUuid As String
    ''' <summary>
    ''' Number of UUIDs successfully cancelled during one cancel run. It is shown in the final
    ''' message.
    ''' </summary>
    Dim intKont As Integer
    ''' <summary>
    ''' A single report form instance, reused for every print and shown modally.
    ''' </summary>
    Dim frmImp As New frmNom_ImpReportes
    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The order matters. Exhibe_Nominas creates davCdx without a filter, so Cargar_Vista can label
    ''' every row before Procesa_grid applies the status filter for the chosen mode.
    ''' Conexion_a_Contabilidad runs first so that staCnx is known before any cancellation.
    ''' </summary>
    Private Sub frmNom_ConsultarNominas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveGpo = ""
        Conexion_a_Contabilidad()
        Msg_Error()
        Exhibe_Nominas()
        Cargar_Vista()
        ' When modStaRep is 1, the toolbar button that picks a row and closes the form is
        ' disabled.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(2).Enabled = False
        End If
        ' The cancel-folio button and its folio frame start hidden. They return only in prenómina
        ' mode when character 18 of modVecNom (1-based Mid) is "1".
        tbaPrincipal.Buttons(6).Visible = False
        fraFolNom.Visible = False
        Select Case modTipNom
            Case 0
                Me.Text = "Sistema de Nómina - Consultar PreNóminas"
                grdCdx.CaptionText = "PreNóminas"
                GroupBox2.Enabled = False
                cmbTip.SelectedIndex = 0
                If Mid(modVecNom, 18, 1) = "1" Then
                    tbaPrincipal.Buttons(6).Visible = True
                    fraFolNom.Visible = True
                    ' Enables the cancel button only if txtFolNom already holds text, which it
                    ' does not when the form opens.
                    Verificar_Actualizar()
                End If
            Case 1
                Me.Text = "Sistema de Nómina - Consultar Nóminas"
                grdCdx.CaptionText = "Nóminas"
                GroupBox2.Enabled = False
                ' Setting SelectedIndex raises cmbTip_SelectedIndexChanged when the value actually
                ' changes, so Procesa_grid may run there as well as at the end of Load.
                cmbTip.SelectedIndex = 1
            Case 2
                Me.Text = "Sistema de Nómina - Consultar Folios de Nóminas"
                grdCdx.CaptionText = "Nóminas"
                GroupBox2.Enabled = True
                cmbTip.SelectedIndex = 2
        End Select
        ' CheckedChanged fires only if the box was checked before. In that case
        ' chkNoTim_CheckedChanged reloads the grid.
        chkNoTim.Checked = False
        Procesa_grid()
    End Sub

    Private Sub frmNom_ConsultarNominas_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Branches on the clicked button's position in the Buttons collection, so reordering the
        ' toolbar changes which action runs.
        Select Case Me.tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Copies the current row into the module variables and closes. If there is no current
            ' row, Asigna_campos throws, the error is shown, and the form stays open.
            Case 2
                Try
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            ' Fills aImp with each folio's net amount for the rows the current filter shows, then
            ' hands that same filtered view to the report form through modDataView.
            Case 4 'Imprime
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                Select Case cmbTip.SelectedIndex
                    Case 0
                        strMsg = "PreNóminas"
                        modMsg = "PRENOMINAS"
                    Case 1
                        strMsg = "Nóminas"
                        modMsg = "NOMINAS"
                    Case 2
                        strMsg = ""
                        modMsg = ""
                End Select
                ' This suffix is added to the report title only when the "not stamped" filter of
                ' chkNoTim is active.
                If chkNoTim.Checked Then
                    modMsg = modMsg & "  -  Nóminas no timbradas"
                End If
                modRep = 21
                Cargar_Neto()
                modDataView = davCdx
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                strTipo = "R"
                strActividad = "Reporte: Nominas " & strMsg & "  "
                Registra_seguridad()

            ' Reverts a closed payroll folio to prenómina. Leer_FolNom loads the folio's status
            ' first. A stamped folio must also pass the daily password and a second confirmation
            ' before the existence and status checks run.
            Case 6 'Borra prenomina de folio especificado
                ErrorProv.SetError(Me.txtFolNom, "")
                Leer_FolNom()
                ' Leer_FolNom resets strStaTim to "0" before reading, so a folio that does not
                ' exist skips the password prompt and is rejected by the existence check below.
                If strStaTim = "1" Then
                    Beep()
                    MessageBox.Show("No se permite borrar esta nómina, porque tiene recibos timbrados." & Chr(13) & "Indique contraseña para autorizar borrado", "No autorizado.   Nómina ya timbrada...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Beep()
                    strPsw = InputBox("", "Contraseña para borrar nómina timbrada...")
                    ' The entry is compared with a number computed from today's date, so the
                    ' accepted value changes every day. A match falls through the empty case and
                    ' the process goes on.
                    Select Case CStr(strPsw)
                        Case CStr(Now.Year + Now.Month + Now.Day + 1991)
                        Case Else
                            Beep()
                            MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtFolNom.Focus()
                            Exit Sub
                    End Select
                    Respuesta = MessageBox.Show("Este proceso permite borrar una nómina ya timbrada. " & Chr(13) _
                       & "CUIDADO:  Una vez borrada, ya no podrá recuperarla...." & Chr(13) & Chr(13) _
                       & "Confirmar..." _
                       , "Borrar nómina timbrada...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                    ' MessageBox.Show returns a DialogResult. DialogResult.No and MsgBoxResult.No
                    ' share the same underlying value, so this comparison works.
                    If Respuesta = MsgBoxResult.No Then
                        Beep()
                        MessageBox.Show("Proceso cancelado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
                If bolExisteFol = False Then
                    Beep()
                    ErrorProv.SetError(Me.txtFolNom, "No existe el folio")
                    txtFolNom.Focus()
                    Exit Sub
                End If
                ' A status of "0" in NomPno means the folio is already a prenómina, so only folios
                ' with another status can be reverted.
                If strStaNom = "0" Then
                    Beep()
                    ErrorProv.SetError(Me.txtFolNom, "Este folio ya es de una prenomina")
                    txtFolNom.Focus()
                    Exit Sub
                End If
                ' The confirmation text depends on the stamp status. The stamped version adds the
                ' step that cancels the stamps with the SAT.
                Select Case strStaTim
                    Case "0"
                        Respuesta = MessageBox.Show("Desea cancelar la nómina ? " & Chr(13) _
                                    & "del folio " & Me.txtFolNom.Text & "  " & strDesc.Trim & " ?" & Chr(13) & Chr(13) _
                                    & "Este Proceso:" & Chr(13) _
                                    & "1.- Convierte la nómina en prenómina.," & Chr(13) _
                                    & "2.- Borra las Aplicaciones de Préstamos, " & Chr(13) _
                                    & "3.- Borra las Aplicaciones de Ahorros, " & Chr(13) _
                                    & "4.- Cancela la Aplicación Contable, y " & Chr(13) _
                                    & "5.- Borra Archivo de Transferencia al Banco." & Chr(13) _
                                    & "Nota:  Este proceso convierte la nómina en prenómina." & Chr(13) & Chr(13) _
                                    , "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    Case "1"
                        Respuesta = MessageBox.Show("Desea cancelar la nómina ? " & Chr(13) _
                           & "del folio " & Me.txtFolNom.Text & "  " & strDesc.Trim & " ?" & Chr(13) & Chr(13) _
                           & "Este Proceso:" & Chr(13) _
                           & "1.- Convierte la nómina en prenómina.," & Chr(13) _
                           & "2.- Borra las Aplicaciones de Préstamos, " & Chr(13) _
                           & "3.- Borra las Aplicaciones de Ahorros, " & Chr(13) _
                           & "4.- Cancela la Aplicación Contable," & Chr(13) _
                           & "5.- Borra Archivo de Transferencia al Banco, y" & Chr(13) _
                           & "6.- Cancela los timbres en el SAT." & Chr(13) _
                           & "Nota:  Este proceso convierte la nómina timbrada en prenómina." & Chr(13) & Chr(13) _
                           , "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                End Select
                If Respuesta = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    Dim bolFallo As Boolean = False
                    ' Reads the accounting policy key (strClavePol) and the bank file path
                    ' (strArch) before any change, because later steps depend on both.
                    Leer_Prenomina()
                    Try
                        'Transforma nomina en prenomina
                        strNom = "UPDATE NomNom SET " _
                           & "NomNom_Sta = " & PreparaStr("0") _
                           & " WHERE NomNom_FolNom = " & PreparaStr(Me.txtFolNom.Text)
                        dapNomNom.UpdateCommand = New SqlCommand(strNom, cnnBDNom)
                        ' strDatos is the SQL that Actualiza_datos actually executes. It must be
                        ' set before each call.
                        strDatos = strNom
                        Actualiza_datos()
                        ' Sets the folio header in NomPno back to status "0" after its NomNom
                        ' detail rows.
                        strNom = "UPDATE NomPno SET " _
                           & "NomPno_Sta = " & PreparaStr("0") _
                           & " WHERE NomPno_Fol = " & PreparaStr(Me.txtFolNom.Text)
                        dapNomNom.UpdateCommand = New SqlCommand(strNom, cnnBDNom)
                        strDatos = strNom
                        Actualiza_datos()
                        'Borra prestamos aplicados en nómina
                        strNom = "DELETE NomCdx WHERE NomCdx_FolNom = " & PreparaStr(Me.txtFolNom.Text)
                        dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
                        strDatos = strNom
                        Actualiza_datos()
                        'Borra ahorros aplicados en nómina
                        strNom = "DELETE NomCd2 WHERE NomCd2_FolNom = " & PreparaStr(Me.txtFolNom.Text)
                        dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
                        strDatos = strNom
                        Actualiza_datos()
                        'Borra aplicación contable
                        If staCnx = "1" AndAlso Mid(modVecNom, 10, 1) = "1" Then
                            strDoc = "UPDATE CntCdx SET " _
                               & "CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & " ," _
                               & "CntCdx_Des = " & PreparaStr("C A N C E L A D O") & " ," _
                               & "CntCdx_Deb = " & PreparaStr(0) & " ," _
                               & "CntCdx_Hab = " & PreparaStr(0) _
                               & " WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
                            dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCnt)
                            strDatos = strDoc
                            Actualiza_datosCnt()
                            dapDoc.Dispose()
                        End If
                        'Borra archivo de transferencia al banco
                        Try
                            Kill(strArch)
                        Catch ex As Exception
                        End Try
                        strMsgTim = ""
                        intKont = 0
                        bolError = False
                        ' For a stamped folio, every vwTim row of the folio is sent to CancelarSf.
                        ' Successes are counted in intKont, and any failure sets bolError.
                        If strStaTim = "1" Then
                            CertificadoPac = mUsuPac.Trim
                            ClaveCertPac = mPswPac.Trim
                            Cargar_NomTim()
                            For intI = 0 To davTim.Count - 1
                                Try
                                    ' A missing or null column is read as an empty string instead
                                    ' of stopping the loop.
                                    strEmp = davTim(intI).Item("aEmp")
                                Catch ex As Exception
                                    strEmp = ""
                                End Try
                                Try
                                    strUuid = davTim(intI).Item("aFeUuid") 'Lectura del uuid
                                Catch ex As Exception
                                    strUuid = ""
                                End Try
                                mUuid = strUuid
                                ' Rows without a UUID are skipped. They neither add to intKont nor
                                ' set bolError.
                                If mUuid <> "" Then
                                    CancelarSf()
                                    If bolTimbrar Then
                                        intKont = intKont + 1
                                    Else
                                        bolError = True
                                    End If
                                End If
                            Next
                            ' The NomTim stamp records are deleted only when every attempted
                            ' cancellation returned status 200. After a single failure, all of
                            ' them remain.
                            If Not bolError Then
                                strNom = "DELETE NomTim WHERE NomTim_Fol = " & PreparaStr(Me.txtFolNom.Text)
                                dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
                                strDatos = strNom
                                Actualiza_datos()
                            End If
                            ' strMsg is assigned on the stamped path only, and its text is
                            ' appended to the audit entry below.
                            strMsg = "Nómina timbrada"
                        End If
                        strTipo = "M"
                        ' Audit entry of type "M", recording the folio, its description and the
                        ' stamped marker.
                        strActividad = "Modificación: Nómina a Prenómina" & "  Folio " & Me.txtFolNom.Text & "  " & strDesc & "   * " & strMsg & " *"
                        Registra_seguridad()
                        Beep()
                    Catch ex As Exception
                        bolFallo = True
                        MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    ' The grid is reloaded whether or not the revert failed, and it switches to
                    ' the prenómina view so the reverted folio can be seen.
                    Exhibe_Nominas()
                    Cargar_Vista()
                    cmbTip.SelectedIndex = 0
                    Procesa_grid()
                    txtFolNom.Text = ""
                    ErrorProv.SetError(Me.txtFolNom, "")
                    Cursor.Current = Cursors.Default
                    Beep()
                    ' A success message is shown only if no exception reached the Catch above. For
                    ' stamped folios, it reports how many stamps the SAT accepted as cancelled.
                    If Not bolFallo Then
                        Select Case strStaTim
                            Case "0"
                                MessageBox.Show("Nómina cancelada..." _
                                        , "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Case "1"
                                MessageBox.Show("Nómina timbrada cancelada..." & Chr(13) _
                                                & "Fueron cancelados en el SAT " & intKont.ToString & " timbres..." _
                                                , "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Select
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Cancels one stamp, identified by mUuid, through the SF_ConectorWS_TypeLib.Timbrar connector
    ''' using the PAC credentials and the certificate settings. Success is reported through
    ''' bolTimbrar and strMsgTim. The function has no As clause, so it returns the cleaned response
    ''' text as Object.
    ''' </summary>
    Function CancelarSf()
        Dim StrRes As String

        ' Cleared first, so any path other than a "200" status leaves the stamp counted as failed.
        bolTimbrar = False
        Dim objTimbre As New SF_ConectorWS_TypeLib.Timbrar
        Dim Xmlresultado As New XmlDocument
        ' The UUID is sent with "|02" appended.
        Dim pUuid As String = mUuid + "|02"
        ' Only the SAT audit sets mStaFac; it is set here the same way: production unless DEMO.
        mStaFac = If(Mid(modVecNom, 22, 1) = "1", "0", "1")
        StrRes = objTimbre.cancelar(CertificadoPac, ClaveCertPac, mFeRutCer, mFeRutSel, mFeSelPsw, pUuid, mStaFac)
        Dim strelimina As String
        ' The CFDIResultadoCancelacion wrapper is removed by plain text replacement. What remains
        ' must be well-formed XML with one root, or LoadXml throws and bolTimbrar stays False.
        strelimina = StrRes.Replace("<CFDIResultadoCancelacion>", "")
        StrRes = strelimina.Replace("</CFDIResultadoCancelacion>", "")
        Try
            Xmlresultado.LoadXml(StrRes)
            Try
                ' When a status or mensaje element is missing, indexing the empty node list throws
                ' and the inner Catch stores the exception text. A status of 200 with no mensaje
                ' still leaves bolTimbrar True.
                If Xmlresultado.GetElementsByTagName("status")(0).InnerText = "200" Then
                    bolTimbrar = True
                End If
                'Lee mensaje
                strMsgTim = Xmlresultado.GetElementsByTagName("mensaje")(0).InnerText + "  " + Xmlresultado.GetElementsByTagName("mensaje")(1).InnerText
            Catch ex As Exception
                'No hay nodo mensaje
                strMsgTim = ex.Message
            End Try
        Catch ex As Exception
            strMsgTim = ex.Message
        End Try

        CancelarSf = StrRes
    End Function

    ''' <summary>
    ''' Only the caption and title change here. Procesa_grid then filters the already loaded view by
    ''' the new index.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged

        Select Case cmbTip.SelectedIndex
            Case 0
                Me.Text = "Sistema de Nómina - Consultar PreNóminas"
                grdCdx.CaptionText = "PreNóminas"
            Case 1
                Me.Text = "Sistema de Nómina - Consultar Nóminas"
                grdCdx.CaptionText = "Nóminas"
            Case 2
                Me.Text = "Sistema de Nómina - Consultar Folios de Nóminas"
                grdCdx.CaptionText = "Nóminas"
        End Select
        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Copies the folio, description and month of the selected row into module variables for the
    ''' calling form. With no current row (index -1), the indexer throws.
    ''' </summary>
    Private Sub Asigna_campos()


        modClaveNom = davCdx(grdCdx.CurrentRowIndex).Item("aFol").ToString.Trim
        ' The same folio goes into both modClaveNom and modClaveNomVales.
        modClaveNomVales = davCdx(grdCdx.CurrentRowIndex).Item("aFol").ToString.Trim
        modFec = davCdx(grdCdx.CurrentRowIndex).Item("aDes").ToString.Trim
        mMes = davCdx(grdCdx.CurrentRowIndex).Item("aMes").ToString.Trim
        ' Left-pads the month to two digits, so "3" becomes "03". A month longer than two
        ' characters gives StrDup a negative count, and StrDup throws.
        mMes = StrDup(2 - Len(mMes.Trim), "0") & mMes.Trim

    End Sub


    ''' <summary>
    ''' Keeps the whole row highlighted after a click or a cell move, as long as a row exists.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.CurrentCellChanged
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A double-click does the same as the select button: it copies the row and closes the form.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick
        If grdCdx.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Computes each visible folio's net pay as ingresos plus subsidio minus deducciones and writes
    ''' it into aImp. Example: ingresos 5000, subsidio 120 and deducciones 800 give 4320. All three
    ''' queries share one connection opened here, outside any Try.
    ''' </summary>
    Private Sub Cargar_Neto()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        ' Rows are reached by moving the grid's current row and reading davCdx at that index. This
        ' relies on the grid being bound to davCdx with the same order and filter.
        grdCdx.CurrentRowIndex = 0
        intMax = davCdx.Count
        Parametros_ProgressBar()
        For intI = 0 To davCdx.Count - 1
            PBar1.PerformStep()
            grdCdx.CurrentRowIndex = intI
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            Try
                strFolNom = davCdx(grdCdx.CurrentRowIndex).Item("aFol")
                'Totales
                'Ingresos
                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom" _
                         & " WHERE NomNom_Tip = " & PreparaStr("0") _
                         & " AND NomNom_FolNom = " & PreparaStr(strFolNom)
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    ' SUM over no matching rows returns DBNull, and converting it to Decimal
                    ' throws. The Catch then turns an empty folio into 0.
                    decTotIng = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decTotIng = 0
                End Try
                'Deducciones
                strSum = "SELECT SUM(NomNom_Ext) FROM NomNom" _
                        & " WHERE NomNom_Tip = " & PreparaStr("1") _
                        & " AND NomNom_FolNom = " & PreparaStr(strFolNom)
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decTotDed = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decTotDed = 0
                End Try
                'Subsidio a empleado
                strSum = "SELECT SUM(NomNom_Sub) FROM NomNom" _
                        & " WHERE NomNom_Tip = " & PreparaStr("1") _
                        & " AND NomNom_FolNom = " & PreparaStr(strFolNom)
                cmdSum = New SqlCommand(strSum, cnnBDNom)
                Try
                    decSubEmp = cmdSum.ExecuteScalar()
                Catch ex As Exception
                    decSubEmp = 0
                End Try
                decTotal = decTotIng + decSubEmp - decTotDed
                ' This edits the in-memory row behind the view only. Nothing is written back to
                ' the database.
                davCdx(grdCdx.CurrentRowIndex).Item("aImp") = decTotal
            Catch ex As Exception
            End Try
        Next intI
        Try
            grdCdx.CurrentRowIndex = 0
        Catch ex As Exception
        End Try
        PBar1.Visible = False
        cnnBDNom.Close()
        cnnBDNom.Dispose()
    End Sub


    ''' <summary>
    ''' Translates the code columns into readable names for every row: aTab into aNtab, aPerPago
    ''' into aNperPago, and aTipNom into aNTipNom. Load runs it while davCdx is still unfiltered, so
    ''' all rows get labelled. An unknown code leaves the name column unchanged.
    ''' </summary>
    Private Sub Cargar_Vista()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                grdCdx.CurrentRowIndex = intI
                Try
                    ' A null aTab cannot be converted to String, so the Catch at the end skips the
                    ' rest of that row's labels.
                    strTabC = davCdx(grdCdx.CurrentRowIndex).Item("aTab")
                    Select Case strTabC
                        Case "0"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNtab") = "Semanal"
                        Case "1"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNtab") = "Decenal"
                        Case "2"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNtab") = "Quincenal"
                        Case "3"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNtab") = "Mensual"
                        Case "4"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNtab") = "Anual"
                    End Select
                    Try
                        strPerPago = davCdx(grdCdx.CurrentRowIndex).Item("aPerPago")
                    Catch ex As Exception
                        ' A pay period that cannot be read is shown as "3", Quincenal.
                        strPerPago = "3"
                    End Try
                    Select Case strPerPago
                        Case "0"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Diario"
                        Case "1"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Semanal"
                        Case "2"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Catorcenal"
                        Case "3"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Quincenal"
                        Case "4"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Mensual"
                        Case "5"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Bimestral"
                        Case "6"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Unidad de obra"
                        Case "7"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Comisión"
                        Case "8"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Precio alzado"
                        Case "9"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNperPago") = "Otra Periodicidad"
                    End Select
                    Try
                        strTipNom = davCdx(grdCdx.CurrentRowIndex).Item("aTipNom")
                    Catch ex As Exception
                        ' A payroll type that cannot be read is shown as "0", Ordinaria.
                        strTipNom = "0"
                    End Try
                    Select Case strTipNom
                        Case "0"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNTipNom") = "Ordinaria"
                        Case "1"
                            davCdx(grdCdx.CurrentRowIndex).Item("aNTipNom") = "Extraordinaria"
                    End Select
                Catch ex As Exception
                End Try
                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
            Next intI
            If grdCdx.CurrentRowIndex <> -1 Then
                grdCdx.CurrentRowIndex = 0
                grdCdx.Select(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the status filter for the combo's selection, rebinds the grid, selects the first
    ''' row, and shows the filtered row count in lblReg.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.Select(0)
        End If
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Index 0 filters aSta = '0' (prenóminas), index 1 filters aSta = '1', and index 2 clears the
    ''' filter. Any filter set by chkNoTim is replaced.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFiltro = ""
        If cmbTip.SelectedIndex <> 2 Then
            strFiltro = "(aSta = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"
        End If
        davCdx.RowFilter = strFiltro
    End Sub

    ''' <summary>
    ''' Reads the NomPrm parameter row and sets mintFolNom to the value of column ordinal 32 plus 1.
    ''' A null or non-integer value gives 1, and a missing row leaves 0 with bolExisteFol False. The
    ''' ordinal depends on the column order of SELECT *.
    ''' </summary>
    Private Sub Leer_Folio()
        mintFolNom = 0
        Try
            bolExisteFol = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPrm " _
               & "WHERE NomPrm_Cve = " & PreparaStr(strClavePrm)
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows Then
                If darFol.Read() Then
                    'Módulo de Nóminas
                    Try
                        mintFolNom = darFol.GetInt32(32) + 1
                    Catch ex As Exception
                        mintFolNom = 1
                    End Try
                    bolExisteFol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Runs strDatos as a non-query on a freshly opened cnnBDNom and closes the connection again on
    ''' every call. Errors are shown in a message box, not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the folio procedure and stores its scalar result in intFolio. On failure the message is
    ''' shown and intFolio keeps its previous value.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDNomFolio.ConnectionString = modstrcnnBDNom
            cnnBDNomFolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDNomFolio)
            intFolio = cmdFolio.ExecuteScalar()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFolio.Dispose()
            cnnBDNomFolio.Close()
            cnnBDNomFolio.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Reloads every row of vwPno into a new DataSet and rebinds the grid to that table's
    ''' DefaultView. Because davCdx is replaced, any earlier RowFilter and aImp values are gone
    ''' until Procesa_grid, Cargar_Vista or Cargar_Neto run again.
    ''' </summary>
    Private Sub Exhibe_Nominas()
        Try
            dasCdx.Clear()
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strCdx = "SELECT * FROM vwPno "
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDNom)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If dasCdx IsNot Nothing Then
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
    End Sub
    ''' <summary>
    ''' Fills indexes 0 through 7 of MsgErr with the validation texts.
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
    ''' Turns a value into an SQL literal. Blank or whitespace-only input becomes NULL without
    ''' quotes. Otherwise single quotes are doubled and the trimmed text is wrapped in quotes, so
    ''' O'Neil becomes 'O''Neil' and " 12 " becomes '12'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Message 1 stores the Yes/No answer in Respuesta. Message 2 only informs.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    ''' <summary>
    ''' The bar runs from 0 to intMax in steps of 1, so the caller must set intMax, as Cargar_Neto
    ''' does with the row count, before calling.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    Private Sub txtFolNom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolNom.TextChanged
        ' Pads to eight digits once the typed length reaches MaxLength. With a MaxLength of 8 the
        ' pad is empty and only the button state is refreshed.
        If Len(txtFolNom.Text) = txtFolNom.MaxLength Then
            txtFolNom.Text = StrDup(8 - Len(txtFolNom.Text), "0") & txtFolNom.Text
            Verificar_Actualizar()
        End If
    End Sub

    Private Sub txtFolNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFolNom.KeyDown
        ' Enter or Down left-pads a partial folio, so "123" becomes "00000123". More than eight
        ' characters would give StrDup a negative count. An empty box only disables the cancel
        ' button.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtFolNom.Text) <> 0 Then
                ' Setting Text raises TextChanged, which refreshes the cancel button only when the
                ' new length equals MaxLength.
                txtFolNom.Text = StrDup(8 - Len(txtFolNom.Text), "0") & txtFolNom.Text
            Else
                Verificar_Actualizar()
                txtFolNom.Focus()
            End If
        End If
    End Sub

    Private Sub txtFolNom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFolNom.KeyPress
        Select Case e.KeyChar
            ' The Enter, Tab and Escape characters are swallowed so they are not inserted into the
            ' box.
            Case ChrW(Keys.Enter), ChrW(Keys.Tab), ChrW(Keys.Escape)
                e.Handled = True
            Case Else
                ' Accepts digits, which Char.IsNumber also recognises among non-ASCII numeric
                ' characters, plus control keys such as Backspace. Everything else is rejected.
                If Char.IsNumber(e.KeyChar) = True OrElse Char.IsControl(e.KeyChar) = True Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Loads the NomPno header of the typed folio by column ordinal: dates (1, 2), status (5),
    ''' description (6), month (8) and stamp status (11). Unreadable values fall back to today, "0",
    ''' an empty string or "01". strStaNom and strDesc are not reset when the folio is missing.
    ''' </summary>
    Private Sub Leer_FolNom()
        Try
            bolExisteFol = False
            strStaTim = "0"
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPno " _
               & "WHERE NomPno_Fol = " & PreparaStr(txtFolNom.Text)
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows Then
                If darFol.Read() Then
                    Try
                        datFec1 = darFol.GetDateTime(1)
                    Catch ex As Exception
                        datFec1 = Today
                    End Try
                    Try
                        datFec2 = darFol.GetDateTime(2)
                    Catch ex As Exception
                        datFec2 = Today
                    End Try
                    Try
                        strStaNom = darFol.GetString(5)
                    Catch ex As Exception
                        strStaNom = "0"
                    End Try
                    Try
                        strDesc = darFol.GetString(6)
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    Try
                        mMes = darFol.GetString(8)
                        ' Pads the stored month to two characters, so "7" becomes "07".
                        mMes = StrDup(2 - Len(mMes), "0") & mMes.Trim
                    Catch ex As Exception
                        mMes = "01"
                    End Try
                    Try
                        strStaTim = darFol.GetString(11)
                    Catch ex As Exception
                        strStaTim = "0"
                    End Try
                    bolExisteFol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The cancel button is enabled only while a folio has been typed.
    ''' </summary>
    Private Sub Verificar_Actualizar()
        If txtFolNom.Text = "" Then
            tbaPrincipal.Buttons(6).Enabled = False
        Else
            tbaPrincipal.Buttons(6).Enabled = True
        End If

    End Sub
    '/////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////
    '/////  CONEXIONES CON CONTABILIDAD
    '///// 1.- ConexionCnt
    '///// 2.- Lee Tabla Parámetros en Contabilidad
    '/////////////////////////////////////////////////////////////////////
    '/////////////////////////////////////////////////////////////////////

    Private Sub Conexion_a_Contabilidad()
        ' Tests the accounting database and sets staCnx, modIntCnx and mIntCnt. A successful test
        ' is still downgraded when the operating month is marked as audited in modVecAud. A "0" at
        ' character 10 of modVecNom overrides both, and staCnx is finally published as modStaCnx.
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
       & "Sin conexión a la Base de Datos.")
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) _
           & "Con conexión a la Base de Datos.")
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1
            'LEE PARÁMETROS DE CONTABILIDAD
            Leer_ParametrosCnt()
            'Verifica que el mes contable no este auditado
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
               & "Si hay conexión a la Base de Datos, " & Chr(13) _
               & "pero no se permiten movimientos porque" & Chr(13) _
               & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' The manual switch off takes precedence over a working connection. It leaves modIntCnx at
        ' whatever the connection test set.
        If Mid(modVecNom, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
           & "La conexión a la Base de Datos está " & Chr(13) _
           & "inactivada en forma manual." & Chr(13) _
           & "Opción en parámetros.")
            staCnx = "0"
            mIntCnt = 0
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Returns an empty string when the accounting database can be opened, or when the connection
    ''' is already open. Otherwise it returns the exception message. The test connection is closed
    ''' and disposed immediately, so the result reflects reachability at that moment only.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then

            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                PruebaConexion_BDCnt = ""
            Catch ex As Exception
                Return (ex.Message)
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If

    End Function
    ''' <summary>
    ''' Reads the CntPrm row with key strClaveCnt and copies column ordinal 2 into modVecAud.
    ''' bolExisteRegistro is True only when that value was read.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm " _
               & "WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read() Then
                    'Datos Generales
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is checked for Nothing because Open or ExecuteReader may fail before it
            ' is assigned.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Actualiza_datos, but against the accounting connection. strDatos must be set first.
    ''' </summary>
    Private Sub Actualiza_datosCnt()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads, by ordinal, the accounting policy key (9) and the bank transfer file path (10) of the
    ''' typed folio from NomPno. Both start empty, so a missing folio or null column leaves them as
    ''' empty strings.
    ''' </summary>
    Private Sub Leer_Prenomina()
        Try
            strClavePol = ""
            strArch = ""
            bolExisteNom = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strNom = "SELECT * FROM NomPno WHERE " _
                  & "NomPno_Fol = " & PreparaStr(txtFolNom.Text)
            cmdNom = New SqlCommand(strNom, cnnBDNom)
            dapNom.SelectCommand = New SqlCommand(strNom, cnnBDNom)
            darNom = cmdNom.ExecuteReader()
            If darNom.HasRows Then
                If darNom.Read() Then
                    Try
                        strClavePol = darNom.GetString(9).Trim
                    Catch ex As Exception
                        strClavePol = ""
                    End Try
                    Try
                        strArch = darNom.GetString(10).Trim 'Archivo de txt para transferencia al banco
                    Catch ex As Exception
                        strArch = ""
                    End Try
                    bolExisteNom = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwTim rows of the typed folio into davTim, which the cancel loop walks. If the
    ''' load fails, davTim keeps whatever view it held before.
    ''' </summary>
    Private Sub Cargar_NomTim()
        Try
            dasTim.Clear()
            cnnBDTim.ConnectionString = modstrcnnBDNom
            cnnBDTim.Open()
            strTim = "SELECT * FROM vwTim" _
                     & " WHERE aFol = " & PreparaStr(txtFolNom.Text)
            dapTim.SelectCommand = New SqlCommand(strTim, cnnBDTim)
            dasTim = New DataSet
            dapTim.Fill(dasTim, "tblTim")
            datTim = dasTim.Tables("tblTim")
            If dasTim IsNot Nothing Then
                davTim = New DataView
                davTim = dasTim.Tables("tblTim").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            dapTim.Dispose()
            dasTim.Dispose()
            cnnBDTim.Close()
            cnnBDTim.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the same date-derived entry as the stamped-folio cancel. After a confirmation, it
    ''' empties the savings tables NomCxp and NomCd2 and resets NomCd2's identity seed to 1, so the
    ''' next inserted row starts from 1.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Beep()
        strPsw = InputBox("Para uso exclusivo de Jalsanix...", "Clave de acceso...")
        Select Case CStr(strPsw)
            Case CStr(Now.Year + Now.Month + Now.Day + 1991)

                Respuesta = MessageBox.Show("Este procesos Inicializa el cardex de ahorros. " & Chr(13) _
                   & "Confirmar...", "Inicializar registros de ahorros...", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                    ' The connection is opened here because Actualiza_DatosNom uses it as it is
                    ' and never opens or closes it.
                    cnnBDNom.ConnectionString = modstrcnnBDNom
                    cnnBDNom.Open()
                    strNom = "TRUNCATE TABLE NomCxp "
                    Borrar_Tabla()
                    strNom = "TRUNCATE TABLE NomCd2 "
                    Borrar_Tabla()
                    strNom = "DBCC CHECKIDENT(NomCd2,RESEED,1)"
                    Borrar_Tabla()
                    cnnBDNom.Close()
                    cnnBDNom.Dispose()

                    strTipo = "P"
                    strActividad = "Proceso Automático: Fueron inicializados todos los ahorros del cardex de la base de Datos "
                    ' The activity text written to the security log is capped at 200 characters.
                    If Len(strActividad) > 200 Then
                        strActividad = Mid(strActividad, 1, 200)
                    End If

                    Registra_seguridad()
                    Beep()
                    MessageBox.Show("Cardex de ahorros inicializado...")
                End If

            Case Else
                Beep()
                MessageBox.Show("Contraseña inválida", "No autorizado...", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select

    End Sub
    ''' <summary>
    ''' Passes the statement in strNom on to Actualiza_DatosNom through strDatos, and shows any
    ''' error that escapes.
    ''' </summary>
    Private Sub Borrar_Tabla()
        Try
            dapNom.DeleteCommand = New SqlCommand(strNom, cnnBDNom)
            strDatos = strNom
            Actualiza_DatosNom()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", _
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Unlike Actualiza_datos, this runs strDatos on cnnBDNom as the caller left it. The caller
    ''' owns opening and closing the connection.
    ''' </summary>
    Private Sub Actualiza_DatosNom()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Protected with the same date-derived entry as the other restricted actions, followed by a
    ''' confirmation.
    ''' </summary>
    Private Sub lblReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReg.Click
        Beep()
        strPsw = InputBox("Para uso exclusivo de Jalsanix...", "Clave de acceso...")
        Select Case CStr(strPsw)
            Case CStr(Now.Year + Now.Month + Now.Day + 1991)
                Respuesta = MessageBox.Show("Este procesos permite borrar un nomina ya timbrada. " & Chr(13) _
                        & "CUIDADO:  Una vez borrada ya no podra recuperarla...." & Chr(13) _
                        & "Confirmar...", "Borrar nomina timbrada...", _
                         MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                If Respuesta = MsgBoxResult.Yes Then
                End If

            Case Else
                Beep()
                MessageBox.Show("Contraseña inválida", "No autorizado...", _
                          MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Select

    End Sub

    ''' <summary>
    ''' Checking the box shows only closed folios (aSta '1') that are not stamped (aStaTim '0'),
    ''' whatever the combo says. Unchecking reloads vwPno, relabels the rows and reapplies the
    ''' combo's filter.
    ''' </summary>
    Private Sub chkNoTim_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoTim.CheckedChanged
        Select Case chkNoTim.Checked
            Case True
                davCdx.RowFilter = "aSta = " & PreparaStr("1") & " AND aStaTim = " & PreparaStr("0")
            Case False
                Exhibe_Nominas()
                Cargar_Vista()
                Procesa_grid()
        End Select
    End Sub
End Class
