' Maintains the payroll folio headers kept in NomPno: it lists them from vwPno in a grid, creates
' new prenomina folios, edits existing ones, and deletes a folio together with its dependent rows,
' accounting entry and bank transfer file. A grid click copies a row into the edit controls and
' sets bolNuevo to False, while the folio menu sets it to True and previews the next number; the
' Save button then inserts or updates depending on bolNuevo. Every database step sets a shared
' SqlConnection's connection string, opens it, runs SQL text built with PreparaStr, and closes and
' disposes it in Finally. After any change, Exhibe_Nominas, Cargar_Vista and Procesa_grid run in
' that order to reload the view, fill its display-name columns and reapply the status filter.
' Module-level values such as modstrcnnBDNom, modMesOpe and mstrFolNom are shared with the rest of
' the program.
Option Explicit On 
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Public Class frmNom_AltaPreNom
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection field is reused across calls. The methods that use it set ConnectionString
    ''' again before Open, because the previous call closed and disposed the same object in its
    ''' Finally block.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    Private cnnBDNom2 As New SqlConnection
    Private cnnBDNomFol As New SqlConnection
    Private cnnBDNomFolio As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private dapDoc As New SqlDataAdapter
    Private strDoc As String
    Private dapFol As New SqlDataAdapter
    Private cmdFol As New SqlCommand
    Private darFol As SqlDataReader
    Private dasFol As New DataSet
    Private strFol As String
    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As New DataSet
    Private strCdx As String
    ''' <summary>
    ''' davCdx is replaced on every reload by Exhibe_Nominas. The grid, the report and the delete
    ''' path all index it with grdCdx.CurrentRowIndex, which works because the grid is bound to this
    ''' view.
    ''' </summary>
    Private datCdx As New DataTable
    Private davCdx As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private cmdCdx2 As New SqlCommand
    Private darCdx2 As SqlDataReader
    Private dasCdx2 As New DataSet
    Private strCdx2 As String
    Private datCdx2 As New DataTable
    Private davCdx2 As New DataView
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private cmdFolio As New SqlCommand
    ''' <summary>
    ''' Genera_folio runs this text as-is with ExecuteScalar, and the first value it returns becomes
    ''' the folio number that the insert stores.
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.sp_FolNom "
    Private strFolio As String
    Private dr1 As DataRow, dr2 As DataRow
    Private bolExisteGpo As Boolean
    Private bolExisteFol As Boolean
    Private bolExisteNom As Boolean
    Private bolNuevoCdx As Boolean
    Private bolNuevo As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Holds eleven slots, 0 to 10; Msg_Error fills slots 0 through 7 at load and leaves the rest
    ''' Nothing.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    Private intFolio As Integer
    Private strClaveIns As String = ""
    ''' <summary>
    ''' Key of the NomPrm row that Leer_Folio reads; column 32 of that row plus 1 gives the
    ''' previewed folio number.
    ''' </summary>
    Private strClavePrm As String = "0001"
    Private decCan As Decimal = 0
    Private strFec1 As String
    Private strFec2 As String
    Private strMsg As String
    Private strFiltro As String
    Private strFecG As String
    Private strMes As String
    Private strDesc As String
    Private strPerPago As String
    Private strTipNom As String
    Private intCRI As Integer
    Private strTabC As String
    ''' <summary>
    ''' Filled by Leer_Nomina from column 9 of the selected NomPno row; the delete path uses it to
    ''' cancel the matching CntCdx entry.
    ''' </summary>
    Private strClavePol As String
    Private frmImp As New frmNom_ImpReportes
    Private strPathBan As String = "\TrfBan"
    ''' <summary>
    ''' Filled by Leer_Nomina from column 10 of the NomPno row; the delete path passes it to Kill.
    ''' </summary>
    Private strArch As String
    ''' <summary>
    ''' While True, the change handlers of the combos and date pickers skip rebuilding the
    ''' description, moving focus and refiltering. Load sets it to True around the first reset of
    ''' the controls.
    ''' </summary>
    Private bLoad As Boolean = True
    Private strCvePol As String
    Private strArcTxt As String
    Private datFec1 As Date
    Private datFec2 As Date
    Private strStaNom As String
    ''' <summary>
    ''' Column 11 of the NomPno row as read by Leer_FolNom. A value of "1" blocks deletion, and new
    ''' folios insert "0" in that position.
    ''' </summary>
    Private strStaTim As String
    Private claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here. The controls are reset while bLoad is True so their handlers stay quiet.
    ''' Next the grid is loaded and labeled. Only then is cmbTip set, after bLoad is False.
    ''' </summary>
    Private Sub frmNom_AltaPreNom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveGpo = ""

        Msg_Error()
        bLoad = True
        Inicializar_CamposTxt()
        bLoad = False
        Exhibe_Nominas()
        Cargar_Vista()
        lblNomMes.Text = modNomMes
        ' Index 2 means no status filter. Because bLoad is already False, a change of index here
        ' runs Procesa_grid through the cmbTip handler.
        cmbTip.SelectedIndex = 2
        txtCve.Focus()

    End Sub

    ''' <summary>
    ''' Resets the edit controls when the form closes. With bLoad False, this also fires the
    ''' controls' change handlers.
    ''' </summary>
    Private Sub frmNom_AltaPreNom_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Inicializar_CamposTxt()
        txtCve.Focus()

    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Dispatches on the clicked button's position in the toolbar: 2 saves, 4 clears the form,
        ' 6 prints the report and 8 deletes the selected folio. Any other position does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                ' Save runs only when a folio is shown. Errors from Proceso_grabar were already
                ' displayed by Actualiza_datos or Genera_folio, so they are swallowed here, and
                ' the form is cleared either way.
                If Len(txtCve.Text.Trim) > 0 Then
                    Try
                        Proceso_grabar()
                    Catch exc As Exception

                    End Try
                End If
                Inicializar_CamposTxt()
                cmbTab.Focus()
            Case 4
                Try
                    Inicializar_CamposTxt()
                    txtCve.Focus()
                Catch exc As Exception

                End Try
            Case 6
                Cursor.Current = Cursors.WaitCursor
                modStaRei = ""
                ' cmbTip picks the report title: 0 gives prenominas, 1 gives nominas, and 2 (all)
                ' leaves the title blank. modDataView receives the current davCdx with whatever
                ' status filter is applied.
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
                modRep = 21
                modDataView = davCdx
                modStaRep = 1
                frmImp.ShowDialog()
                Cursor.Current = Cursors.Default
                ' strTipo and strActividad are set just before each Registra_seguridad call. The
                ' code is R here, A on insert, M on update and B on delete, each with a text
                ' naming the folio.
                strTipo = "R"
                strActividad = "Reporte: Nominas " & strMsg & "  "
                Registra_seguridad()
                cmbTab.Focus()
            Case 8
                ' Leer_FolNom refreshes strStaTim for the folio in txtCve. A value of "1" stops
                ' the delete before anything is asked or removed.
                intMensaje = 1
                Leer_FolNom()
                If strStaTim = "1" Then
                    Beep()
                    MessageBox.Show("No se permite borrar esta nómina, porque tiene recibos timbrados." & Chr(13), "No autorizado.   Nómina ya timbrada...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Beep()
                    Exit Sub
                End If
                ' The confirmation depends on aSta of the current grid row. "1" marks a generated
                ' payroll and gets the six-step warning; anything else is a prenomina, whose
                ' assigned employees are also removed.
                If davCdx.Item(grdCdx.CurrentRowIndex).Item("aSta") = "1" Then
                    Respuesta = MessageBox.Show("Desea borrar el Folio de la Nómina " & txtCve.Text.Trim & " ?" & Chr(13) & Chr(13) & "Este Proceso:" & _
                                                Chr(13) & "1.- Borra la Nómina, del folio seleccionado," & _
                                                Chr(13) & "2.- Borra el registro de pago de los empleados asignados," & _
                                                Chr(13) & "3.- Borra la Aplicación de Préstamos, " & _
                                                Chr(13) & "4.- Borra la Aplicación de Ahorros, " & _
                                                Chr(13) & "5.- Cancela la Aplicación Contable, y" & _
                                                Chr(13) & "6.- Borra el Archivo de Transferencia al Banco.", "Confirmar!", _
                                                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Else
                    Respuesta = MessageBox.Show("Desea borrar el Folio de PreNómina " & txtCve.Text.Trim & " ?" & _
                    Chr(13) & Chr(13) & "También se borrarán todos los empleados" & Chr(13) & "asignados a este folio", "Aviso!", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                End If
                If Respuesta = MsgBoxResult.Yes Then
                    Try
                        ' Each statement goes through Actualiza_datos, which opens its own
                        ' connection, shows its own errors and rethrows them. A failing DELETE
                        ' stops the ones after it, but no transaction groups them.
                        strCdx = "DELETE NomPno " & _
                                 "WHERE NomPno_Fol = " & PreparaStr(txtCve.Text)
                        ' The header row in NomPno goes first, then the NomNom rows. Each
                        ' statement text is executed by handing it to Actualiza_datos through
                        ' strDatos.
                        dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDNom)
                        strDatos = strCdx
                        Actualiza_datos()

                        strCdx = "DELETE NomNom " & _
                                 "WHERE NomNom_FolNom = " & PreparaStr(txtCve.Text)
                        dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDNom)
                        strDatos = strCdx
                        Actualiza_datos()

                        ' Only rows with aSta "1" go on to remove the NomCdx and NomCd2 rows, the
                        ' accounting entry and the transfer file. A prenomina stops after the two
                        ' deletes above.
                        If davCdx.Item(grdCdx.CurrentRowIndex).Item("aSta") = "1" Then
                            strCdx = "DELETE NomCdx " & _
                                     "WHERE NomCdx_FolNom = " & PreparaStr(txtCve.Text)
                            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDNom)
                            strDatos = strCdx
                            Actualiza_datos()

                            strCdx = "DELETE NomCd2 " & _
                                     "WHERE NomCd2_FolNom = " & PreparaStr(txtCve.Text)
                            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDNom)
                            strDatos = strCdx
                            Actualiza_datos()

                            ' strClavePol comes from Leer_Nomina, and any nonzero length counts as
                            ' True. The accounting step also needs modStaCnx to be "1". It marks
                            ' the CntCdx row as cancelled with zero debit and credit instead of
                            ' deleting it.
                            If Len(strClavePol) Then
                                If modStaCnx = "1" Then
                                    strDoc = "UPDATE CntCdx SET CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & _
                                             " ,CntCdx_Des = " & PreparaStr("C A N C E L A D O") & _
                                             " ,CntCdx_Deb = " & PreparaStr(0) & _
                                             " ,CntCdx_Hab = " & PreparaStr(0) & _
                                             " WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
                                    dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCnt)
                                    strDatos = strDoc
                                    Actualiza_datosCnt()
                                    dapDoc.Dispose()
                                End If
                            End If

                            ' A missing file or an empty path raises an error that is ignored
                            ' here, so the delete still logs and reloads.
                            Try
                                Kill(strArch)
                            Catch exc As Exception

                            End Try

                            strTipo = "B"
                            strActividad = "Baja: Nómina, " & txtCve.Text & ", " & _
                                           dtpFec1.Value.Date.ToShortDateString & " al " & _
                                           dtpFec2.Value.Date.ToShortDateString & ", Ispt " & cmbTab.SelectedItem & ", " & _
                                           txtDes.Text.Trim
                            Registra_seguridad()
                        Else
                            strTipo = "B"
                            strActividad = "Baja: PreNómina, " & txtCve.Text & ", " & _
                                           dtpFec1.Value.Date.ToShortDateString & " al " & _
                                           dtpFec2.Value.Date.ToShortDateString & ", Ispt " & cmbTab.SelectedItem & ", " & _
                                           txtDes.Text.Trim
                            Registra_seguridad()
                        End If

                        ' The folio is gone from the database, so the view is reloaded, relabeled
                        ' and refiltered before the form is cleared.
                        Exhibe_Nominas()
                        Cargar_Vista()
                        Procesa_grid()
                        Beep()

                    Catch exc As Exception
                        MessageBox.Show(exc.Message)
                    Finally
                        dapCdx.Dispose()
                    End Try
                End If

                Inicializar_CamposTxt()
                txtCve.Focus()

        End Select

    End Sub

    ''' <summary>
    ''' Runs strDatos against the accounting database through modstrcnnBDCnt. It only shows an error
    ''' and does not rethrow, so the delete sequence carries on to the file removal even when this
    ''' update fails.
    ''' </summary>
    Private Sub Actualiza_datosCnt()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & _
                             Err.Number & " " & Err.Description, _
                             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' This fires on every change to the text, including ones made in code. The folio is read only
    ''' once the text length equals txtCve.MaxLength, as when grdCdx_Click fills in a full folio.
    ''' </summary>
    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged

        If Len(txtCve.Text) = txtCve.MaxLength Then
            Leer_Nomina()
        End If

    End Sub

    ''' <summary>
    ''' Looks up the NomPno row for the trimmed folio and keeps columns 9 and 10, the positions
    ''' Proceso_grabar fills with strCvePol and strArcTxt. strClavePol is cleared first, so a folio
    ''' with no row leaves it empty; strArch keeps its previous value in that case.
    ''' </summary>
    Private Sub Leer_Nomina()

        strClavePol = ""

        Try
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPno " & _
                     "WHERE NomPno_Fol = " & PreparaStr(txtCve.Text.Trim)
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        ' GetString throws on NULL or on a non-string column, and either way the
                        ' value falls back to an empty string.
                        strClavePol = darFol.GetString(9)
                    Catch exc As Exception
                        strClavePol = ""
                    End Try
                    Try
                        strArch = darFol.GetString(10)
                    Catch exc As Exception
                        strArch = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try

    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged

        cmbTab.Focus()

    End Sub

    Private Sub cmbTab_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTab.SelectedIndexChanged

        If bLoad = True Then Exit Sub
        ErrorProv.SetError(cmbTab, "")

        ' Index 4 selects the annual ISPT table. The notice says no annual employment-subsidy
        ' table is published, so the tax is computed without the subsidy.
        If cmbTab.SelectedIndex = 4 Then
            MessageBox.Show("AVISO IMPORTANTE:" & Chr(13) & Chr(13) & _
                "El SAT no publica una tabla anual de Subsidio para el Empleo." & Chr(13) & _
                "El sistema calculará el ISPT sin considerar el subsidio.", _
                "Aviso importante...", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' The description is rebuilt from both dates, the selected table text and the selected
        ' period text. The same expression is repeated in the date, key and period handlers, so
        ' all of them keep txtDes in step.
        strDesc = "Nómina del " & dtpFec1.Value.ToShortDateString & " al " & _
                  dtpFec2.Value.ToShortDateString & "  -  " & _
                  cmbTab.SelectedItem.trim & "  -  Período " & cmbPer.SelectedItem.trim
        txtDes.Text = strDesc.Trim

        cmbPer.Focus()

    End Sub

    Private Sub dtpFec1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec1.ValueChanged

        ' The value handlers return early while bLoad is True. The KeyDown handlers below have no
        ' such check, but they only act on Enter or Down.
        If bLoad = True Then Exit Sub

        strDesc = "Nómina del " & dtpFec1.Value.ToShortDateString & " al " & _
                  dtpFec2.Value.ToShortDateString & "  -  " & _
                  cmbTab.SelectedItem.trim & "  -  Período " & cmbPer.SelectedItem.trim
        txtDes.Text = strDesc.Trim

        dtpFec2.Focus()

    End Sub

    Private Sub dtpFec1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec1.KeyDown

        ' Enter or Down refreshes the description and then moves focus forward in the order start
        ' date, end date, description, table.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            strDesc = "Nómina del " & dtpFec1.Value.ToShortDateString & " al " & _
                      dtpFec2.Value.ToShortDateString & "  -  " & _
                      cmbTab.SelectedItem.trim & "  -  Período " & cmbPer.SelectedItem.trim
            txtDes.Text = strDesc.Trim
            dtpFec2.Focus()
        End If

    End Sub

    Private Sub dtpFec2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec2.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            strDesc = "Nómina del " & dtpFec1.Value.ToShortDateString & " al " & _
                      dtpFec2.Value.ToShortDateString & "  -  " & _
                      cmbTab.SelectedItem.trim & "  -  Período " & cmbPer.SelectedItem.trim
            txtDes.Text = strDesc.Trim
            txtDes.Focus()
        End If

    End Sub

    Private Sub dtpFec2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec2.ValueChanged

        If bLoad = True Then Exit Sub
        strDesc = "Nómina del " & dtpFec1.Value.ToShortDateString & " al " & _
                  dtpFec2.Value.ToShortDateString & "  -  " & _
                  cmbTab.SelectedItem.trim & "  -  Período " & cmbPer.SelectedItem.trim
        txtDes.Text = strDesc.Trim
        txtDes.Focus()

    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            cmbTab.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Changing the status choice only refilters the already loaded view; nothing is read from the
    ''' database.
    ''' </summary>
    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged

        If bLoad = True Then Exit Sub
        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Starts a new folio. The fields are enabled and a preview number is shown, but txtCve stays
    ''' disabled so the number can't be typed over.
    ''' </summary>
    Private Sub mnuAsigFol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAsigFol.Click

        bolNuevo = True
        ActivarInactivar_campos(True)
        Asigna_Folio()
        txtCve.Enabled = False
        cmbTab.Focus()

    End Sub

    ''' <summary>
    ''' Copies the clicked row into the edit controls and switches the form to edit mode. When the
    ''' 11th character of modVecNom is not "1", a row with aSta "1" is refused: only its folio is
    ''' shown, and the other fields and the delete button are left as they were.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click

        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI

        If davCdx.Count > 0 Then
            If Mid(modVecNom, 11, 1) <> "1" Then
                If davCdx.Item(grdCdx.CurrentRowIndex).Item("aSta") = "1" Then
                    txtCve.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol").ToString.Trim
                    Respuesta = MessageBox.Show("El folio " & txtCve.Text.Trim & " pertenece a una nómina ya generada." & Chr(13) & _
                                                "No se permite borrar la nómina.", "No autorizado...", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
            End If
            bolNuevoCdx = False

            Try
                ' Setting the folio also fires txtCve_TextChanged, which loads the strClavePol and
                ' strArch values that a later delete needs.
                txtCve.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFol").ToString.Trim
            Catch exc As Exception
                txtCve.Text = ""
            End Try

            Try
                ' aMes holds a month number, so "3" gives index 2. A missing or non-numeric value
                ' falls back to the current month.
                cmbMes.SelectedIndex = CInt(davCdx.Item(grdCdx.CurrentRowIndex).Item("aMes").ToString.Trim) - 1
            Catch exc As Exception
                cmbMes.SelectedIndex = Today.Month - 1
            End Try

            Try
                ' Each field falls back to a default when its column is NULL or out of range. The
                ' defaults are table 2, today for both dates, an empty description, period 3 and
                ' type 0, the same as Inicializar_CamposTxt except for the month.
                cmbTab.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTab")
            Catch exc As Exception
                cmbTab.SelectedIndex = 2
            End Try

            Try
                dtpFec1.Value = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFe1")
            Catch exc As Exception
                dtpFec1.Value = Today
            End Try

            Try
                dtpFec2.Value = davCdx.Item(grdCdx.CurrentRowIndex).Item("aFe2")
            Catch exc As Exception
                dtpFec2.Value = Today
            End Try

            Try
                txtDes.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes")
            Catch exc As Exception
                txtDes.Text = ""
            End Try

            Try
                cmbPer.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPerPago")
            Catch exc As Exception
                cmbPer.SelectedIndex = 3
            End Try

            Try
                cmbTipNom.SelectedIndex = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTipNom")
            Catch exc As Exception
                cmbTipNom.SelectedIndex = 0
            End Try

            grdCdx.[Select](grdCdx.CurrentRowIndex)
            ' The delete button is shown only after a row has been loaded, and
            ' Inicializar_CamposTxt hides it again.
            tbaPrincipal.Buttons(8).Visible = True
            bolNuevo = False
            ActivarInactivar_campos(True)
            txtCve.Enabled = False
            cmbTab.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Writes display names into aNtab, aNperPago and aNTipNom of each row from the codes in aTab,
    ''' aPerPago and aTipNom. For example, aTab "2" becomes "Quincenal" and aPerPago "7" becomes
    ''' "Comisión". It runs right after Exhibe_Nominas, while the new view has no filter yet, so
    ''' every row is labeled before Procesa_grid hides some.
    ''' </summary>
    Private Sub Cargar_Vista()

        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                ' The grid is bound to davCdx, so its row index doubles as the view index. Moving
                ' the grid through every row is what the Item lookups below rely on.
                grdCdx.CurrentRowIndex = intI
                Try
                    strTabC = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTab")
                    ' A code outside 0 to 4 leaves aNtab untouched. A failure on any row is
                    ' swallowed, and the loop moves on to the next row.
                    Select Case strTabC
                        Case "0"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNtab") = "Semanal"
                        Case "1"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNtab") = "Decenal"
                        Case "2"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNtab") = "Quincenal"
                        Case "3"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNtab") = "Mensual"
                        Case "4"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNtab") = "Anual"
                    End Select

                    ' A NULL aPerPago fails the string conversion and is treated as "3", so it
                    ' shows as Quincenal. A NULL aTipNom likewise shows as Ordinaria.
                    Try
                        strPerPago = davCdx.Item(grdCdx.CurrentRowIndex).Item("aPerPago")
                    Catch exc As Exception
                        strPerPago = "3"
                    End Try
                    Select Case strPerPago
                        Case "0"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Diario"
                        Case "1"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Semanal"
                        Case "2"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Catorcenal"
                        Case "3"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Quincenal"
                        Case "4"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Mensual"
                        Case "5"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Bimestral"
                        Case "6"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Unidad obra"
                        Case "7"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Comisión"
                        Case "8"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Precio alzado"
                        Case "9"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNperPago") = "Otra Periodicidad"
                    End Select

                    Try
                        strTipNom = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTipNom")
                    Catch exc As Exception
                        strTipNom = "0"
                    End Try
                    Select Case strTipNom
                        Case "0"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNTipNom") = "Ordinaria"
                        Case "1"
                            davCdx.Item(grdCdx.CurrentRowIndex).Item("aNTipNom") = "Extraordinaria"
                    End Select
                Catch exc As Exception

                End Try

            Next
        End If

    End Sub

    ''' <summary>
    ''' Reapplies the status filter to davCdx, rebinds the grid and puts the cursor on the first
    ''' visible row when there is one. lblReg then shows the count after filtering.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        grdCdx.DataSource = davCdx
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.CurrentRowIndex = 0
            grdCdx.[Select](0)
        End If
        lblReg.Text = davCdx.Count.ToString

    End Sub

    Private Sub Ejecuta_Proceso()

        strFiltro = ""

        ' Indices 0 and 1 filter on aSta equal to that index; for example, 1 gives "(aSta = '1')"
        ' through PreparaStr. Index 2 clears the filter so all folios show.
        If cmbTip.SelectedIndex <> 2 Then
            strFiltro = "(aSta = " & PreparaStr(cmbTip.SelectedIndex.ToString) & ")"
        End If

        davCdx.RowFilter = strFiltro

    End Sub

    ''' <summary>
    ''' Puts every edit control back to its default and disables them. Once bLoad is False, these
    ''' assignments fire the change handlers, which rebuild txtDes. The clears of txtDes after the
    ''' assignments make sure the form still ends with an empty description.
    ''' </summary>
    Private Sub Inicializar_CamposTxt()

        txtCve.Enabled = False
        txtCve.Text = ""
        ' modMesOpe holds the operating month as a number string, so "07" gives index 6.
        cmbMes.SelectedIndex = CInt(modMesOpe) - 1
        cmbTab.SelectedIndex = 2
        cmbPer.SelectedIndex = 3
        cmbTipNom.SelectedIndex = 0
        dtpFec1.Value = Today
        dtpFec2.Value = Today
        txtDes.Text = ""

        strDesc = ""
        txtDes.Text = ""
        ActivarInactivar_campos(False)
        tbaPrincipal.Buttons(8).Visible = False
        ErrorProv.SetError(cmbTab, "")
        ErrorProv.SetError(cmbPer, "")
        ErrorProv.SetError(cmbTipNom, "")

    End Sub

    ''' <summary>
    ''' Toggles the editable controls together. txtCve is not included; each caller sets its Enabled
    ''' state itself.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        cmbMes.Enabled = bolValor
        cmbTab.Enabled = bolValor
        cmbPer.Enabled = bolValor
        cmbTipNom.Enabled = bolValor
        dtpFec1.Enabled = bolValor
        dtpFec2.Enabled = bolValor
        txtDes.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' The folio shown is only a preview: Leer_Folio's counter padded to eight digits, so 57
    ''' becomes "00000057". The number actually stored comes later from Genera_folio in
    ''' Proceso_grabar.
    ''' </summary>
    Private Sub Asigna_Folio()

        Leer_Folio()
        mstrFolNom = StrDup(8 - Len(mintFolNom.ToString), "0") & mintFolNom.ToString
        txtCve.Text = mstrFolNom

        strDesc = "Nómina del " & dtpFec1.Value.ToShortDateString & " al " & _
                  dtpFec2.Value.ToShortDateString & "  -  " & _
                  cmbTab.SelectedItem.trim & "  -  Período " & cmbPer.SelectedItem.trim
        txtDes.Text = strDesc.Trim

        bolNuevo = True

    End Sub

    Private Sub Leer_Folio()

        ' Stays 0 when the NomPrm row is missing or the query fails, which Asigna_Folio then shows
        ' as "00000000".
        mintFolNom = 0

        Try
            bolExisteFol = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPrm " & _
                     "WHERE NomPrm_Cve = " & PreparaStr(strClavePrm)
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        ' A NULL or non-integer value in column 32 gives folio 1.
                        mintFolNom = darFol.GetInt32(32) + 1
                    Catch exc As Exception
                        mintFolNom = 1
                    End Try
                    bolExisteFol = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Dates and the generation day go to the database as yyyyMMdd strings. New folios are inserted
    ''' with the number from Genera_folio, not the preview in txtCve; existing ones are updated by
    ''' folio. Both paths log the action and then reload, relabel and refilter the grid.
    ''' </summary>
    Private Sub Proceso_grabar()

        strFec1 = Format(dtpFec1.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFec2.Value.Date, "yyyyMMdd")
        strFecG = Format(Today.Date, "yyyyMMdd")
        strMes = cmbMes.SelectedItem
        strArcTxt = ""
        strCvePol = ""

        If bolNuevo Then
            ' Genera_folio is outside the Try, and it rethrows on failure. No insert is tried in
            ' that case, and the exception returns to the Save handler.
            Genera_folio()
            mstrFolNom = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString

            Try
                ' The values are positional and must follow the NomPno column order. That order
                ' is: folio, two dates, table, a numeric 0, the "0" later read as strStaNom,
                ' description, generation date, month, policy key and transfer file, then the "0"
                ' later read as strStaTim, period and payroll type. The policy key and transfer
                ' file are empty strings, so PreparaStr sends NULL. Leer_Nomina and Leer_FolNom
                ' read these columns back by these positions.
                strCdx = "INSERT INTO NomPno VALUES (" & _
                          PreparaStr(mstrFolNom) & "," & _
                          PreparaStr(strFec1) & "," & _
                          PreparaStr(strFec2) & "," & _
                          PreparaStr(cmbTab.SelectedIndex.ToString) & "," & _
                          PreparaStr(0) & "," & _
                          PreparaStr("0") & "," & _
                          PreparaStr(txtDes.Text.Trim) & "," & _
                          PreparaStr(strFecG) & "," & _
                          PreparaStr(strMes) & "," & _
                          PreparaStr(strCvePol) & "," & _
                          PreparaStr(strArcTxt) & "," & _
                          PreparaStr("0") & "," & _
                          PreparaStr(cmbPer.SelectedIndex.ToString) & "," & _
                          PreparaStr(cmbTipNom.SelectedIndex.ToString) & ")"
                dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDNom)
                strDatos = strCdx
                Actualiza_datos()
                ' Index 4 matches no case, so strMsg keeps whatever text it held before.
                Select Case cmbTab.SelectedIndex
                    Case 0
                        strMsg = "Semanal"
                    Case 1
                        strMsg = "Decenal"
                    Case 2
                        strMsg = "Quincenal"
                    Case 3
                        strMsg = "Mensual"
                End Select
                strTipo = "A"
                strActividad = "Alta: PreNómina, " & mstrFolNom & ", " & _
                               dtpFec1.Value.Date.ToShortDateString & " al " & _
                               dtpFec2.Value.Date.ToShortDateString & ", Ispt " & strMsg & ", " & _
                               txtDes.Text.Trim
                Registra_seguridad()
            Catch exc As Exception
                MessageBox.Show(exc.Message, "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
            End Try
        Else
            mstrFolNom = txtCve.Text.Trim
            ' The update branch has no Try. An error rethrown by Actualiza_datos skips the log and
            ' the reload and returns to the Save handler.
            strCdx = "UPDATE NomPno " & _
                     "SET NomPno_Fe1 = " & PreparaStr(strFec1) & _
                     " ,NomPno_Fe2 = " & PreparaStr(strFec2) & _
                     " ,NomPno_Tab = " & PreparaStr(cmbTab.SelectedIndex.ToString) & _
                     " ,NomPno_Des = " & PreparaStr(txtDes.Text.Trim) & _
                     " ,NomPno_Fec = " & PreparaStr(strFecG) & _
                     " ,NomPno_Mes = " & PreparaStr(strMes) & _
                     " ,NomPno_PerPago = " & PreparaStr(cmbPer.SelectedIndex.ToString) & _
                     " ,NomPno_TipNom = " & PreparaStr(cmbTipNom.SelectedIndex.ToString) & _
                     " WHERE NomPno_Fol = " & PreparaStr(mstrFolNom)
            dapCdx.UpdateCommand = New SqlCommand(strCdx, cnnBDNom)
            strDatos = strCdx
            Actualiza_datos()
            strTipo = "M"
            strActividad = "Modificación: PreNómina, " & txtCve.Text & ", " & _
                           dtpFec1.Value.Date.ToShortDateString & " al " & _
                           dtpFec2.Value.Date.ToShortDateString & ", Ispt " & cmbTab.SelectedItem & ", " & _
                           txtDes.Text.Trim
            Registra_seguridad()
        End If

        Exhibe_Nominas()
        Cargar_Vista()
        Procesa_grid()

        Beep()

    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query on the payroll database. It shows the error and then rethrows,
    ''' so callers stop at the first failing statement; the connection is closed and disposed either
    ''' way.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The ExecuteScalar result is converted implicitly to Integer. A failure is shown and
    ''' rethrown, so Proceso_grabar inserts nothing.
    ''' </summary>
    Private Sub Genera_folio()

        Try
            cnnBDNomFolio.ConnectionString = modstrcnnBDNom
            cnnBDNomFolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDNomFolio)
            intFolio = cmdFolio.ExecuteScalar
        Catch exc As Exception
            MessageBox.Show(exc.Message)
            Throw
        Finally
            cmdFolio.Dispose()
            cnnBDNomFolio.Close()
            cnnBDNomFolio.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads every row of vwPno into a fresh DataSet and replaces davCdx with that table's
    ''' DefaultView, which carries no row filter; callers reapply the filter through Procesa_grid.
    ''' lblReg is set after Finally, so on failure it shows the count of whatever view davCdx still
    ''' holds.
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

            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.[Select](0)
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

        lblReg.Text = davCdx.Count.ToString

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
    ''' Checks the three combos in order and stops at the first whose index is outside its range,
    ''' returning False. No selection, index -1, fails each check.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        If cmbTab.SelectedIndex < 0 Or cmbTab.SelectedIndex > 4 Then
            Beep()
            ErrorProv.SetError(cmbTab, "Debe seleccionar una tabla de Ispt")
            Return False
        Else
            ErrorProv.SetError(cmbTab, "")
        End If

        If cmbPer.SelectedIndex < 0 Or cmbPer.SelectedIndex > 8 Then
            Beep()
            ErrorProv.SetError(cmbTab, "Debe seleccionar una periodicidad de pago")
            Return False
        Else
            ErrorProv.SetError(cmbTab, "")
        End If

        If cmbTipNom.SelectedIndex < 0 Or cmbTipNom.SelectedIndex > 1 Then
            Beep()
            ErrorProv.SetError(cmbTipNom, "Debe seleccionar una tipo de nómina")
            Return False
        Else
            ErrorProv.SetError(cmbTipNom, "")
        End If

        Return True

    End Function

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace gives the bare word NULL; otherwise
    ''' single quotes are doubled and the trimmed text is quoted, so "it's " becomes 'it''s'. A
    ''' number such as 0 is converted to a string first, giving '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then Return "NULL"

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function

    Private Sub Exhibe_mensaje()

        ' intMensaje 1 asks a yes/no question and leaves the answer in Respuesta; 2 shows a
        ' warning that the record is related. Any other value shows nothing.
        Select Case intMensaje
            Case Is = 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case Is = 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the description like the table handler and clears any error shown on cmbPer, then
    ''' moves focus to the start date.
    ''' </summary>
    Private Sub cmbPer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPer.SelectedIndexChanged

        If bLoad = True Then Exit Sub
        ErrorProv.SetError(cmbPer, "")

        strDesc = "Nómina del " & dtpFec1.Value.ToShortDateString & " al " & _
                  dtpFec2.Value.ToShortDateString & "  -  " & _
                  cmbTab.SelectedItem.trim & "  -  Período " & cmbPer.SelectedItem.trim
        txtDes.Text = strDesc.Trim

        dtpFec1.Focus()

    End Sub

    ''' <summary>
    ''' Reads the NomPno row for txtCve.Text by the positions the insert uses: dates at 1 and 2,
    ''' status at 5, description at 6, month at 8 and the stamp flag at 11. strStaTim is reset to
    ''' "0" first, so a folio with no row does not stop the delete at this check.
    ''' </summary>
    Private Sub Leer_FolNom()

        Try
            bolExisteFol = False
            strStaTim = "0"
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomPno " & _
                     "WHERE NomPno_Fol = " & PreparaStr(txtCve.Text)
            cmdFol = New SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        datFec1 = darFol.GetDateTime(1)
                    Catch exc As Exception
                        datFec1 = Today
                    End Try
                    Try
                        datFec2 = darFol.GetDateTime(2)
                    Catch exc As Exception
                        datFec2 = Today
                    End Try
                    Try
                        strStaNom = darFol.GetString(5)
                    Catch exc As Exception
                        strStaNom = "0"
                    End Try
                    Try
                        strDesc = darFol.GetString(6)
                    Catch exc As Exception
                        strDesc = ""
                    End Try
                    Try
                        mMes = darFol.GetString(8)
                        ' Pads the month to two digits, so "3" becomes "03". A NULL month gives
                        ' "01".
                        mMes = StrDup(2 - Len(mMes), "0") & mMes.Trim
                    Catch exc As Exception
                        mMes = "01"
                    End Try
                    Try
                        strStaTim = darFol.GetString(11)
                    Catch exc As Exception
                        strStaTim = "0"
                    End Try
                    bolExisteFol = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try

    End Sub

End Class
