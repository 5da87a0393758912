' Lets a user register, edit and delete an employee loan. A loan is a header row in NomCxc plus a
' debit row in the NomCdx ledger, keyed by a two-digit folio series followed by an eight-digit
' number. Entry is sequential: an employee key is looked up in NomEmp with its puesto,
' departamento and photo. Then a two-digit concept is checked in NomCon as a loan type, which
' either previews the next folio for a new loan or loads the saved values of a loan picked from
' the consult dialog. Saving gets the real number from a per-series stored procedure, writes
' NomCxc and NomCdx through Actualiza_datos and logs the action, while deleting is refused if
' payroll discounts or an unpaid balance exist. State is shared between handlers through form
' fields, and each query opens and closes its connection field within the call.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class frmNom_AltaPrestamos
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by Existe_Prestamo, Actualiza_datos, Calcular_Saldos and the delete button's balance
    ''' queries. Each of them sets ConnectionString, opens the connection and closes it again at the
    ''' end, so none of them may run while another holds it open: opening an already open
    ''' SqlConnection throws.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomEmp As New SqlClient.SqlConnection
    Dim cnnBDNomFol As New SqlClient.SqlConnection
    Dim cnnBDNomDep As New SqlClient.SqlConnection
    Dim cnnBDNomFolio As New SqlClient.SqlConnection
    Dim cnnBDNomCxc As New SqlClient.SqlConnection
    Dim cnnBDNomCon As New SqlClient.SqlConnection
    Dim cnnBDNomPue As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim strCdx As String
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim strSum As String
    Dim cmdSum As New SqlClient.SqlCommand
    'Empleados
    Dim dapEmp As New SqlClient.SqlDataAdapter
    Dim darEmp As SqlClient.SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    'Departamento
    Dim dapDep As New SqlClient.SqlDataAdapter
    Dim cmdDep As New SqlClient.SqlCommand
    Dim darDep As SqlClient.SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String
    'Cuentas por cobrar
    Dim dapCxc As New SqlClient.SqlDataAdapter
    Dim cmdCxc As New SqlClient.SqlCommand
    Dim darCxc As SqlClient.SqlDataReader
    Dim dasCxc As New DataSet
    Dim strCxc As String
    'Conceptos
    Dim dapCon As New SqlClient.SqlDataAdapter
    Dim cmdCon As New SqlClient.SqlCommand
    Dim darCon As SqlClient.SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String
    'Folios
    Dim dapFol As New SqlClient.SqlDataAdapter
    Dim cmdFol As New SqlClient.SqlCommand
    Dim darFol As SqlClient.SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String
    'Puestos
    Dim dapPue As New SqlClient.SqlDataAdapter
    Dim cmdPue As New SqlClient.SqlCommand
    Dim darPue As SqlClient.SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String
    'Cuentas
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    'Nivelinf
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String
    'NomCta
    Dim cmdNomCta As New SqlClient.SqlCommand
    'Datos
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    'Operación
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' Menu slots that Autoriza_opcion enables or disables by position intJ.
    ''' </summary>
    Dim ctrlMenu(1) As MenuItem
    'Folios
    Dim strIncFolio As String
    Dim cmdFolio As New SqlClient.SqlCommand
    Dim strFolio As String
    Dim bolExisteDep As Boolean
    Dim bolExisteCec As Boolean
    Dim intMensaje As Integer
    ''' <summary>
    ''' Holds the DialogResult of the last confirmation box; Proceso_borrar and Exhibe_mensaje both
    ''' write it.
    ''' </summary>
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim bolExisteFol As Boolean
    Dim bolExisteCxc As Boolean
    ''' <summary>
    ''' True only after a loan is picked in mnuConFol_Click, and Inicializar_camposTxt resets it. It
    ''' decides whether the concept handler loads a saved loan or previews a new folio, and whether
    ''' saving runs UPDATE or INSERT.
    ''' </summary>
    Dim bolExistePre As Boolean
    Dim strTemporal As String
    Dim strCenCto As String
    Dim MsgErr(10) As String
    ''' <summary>
    ''' Key of the NomFol row that Leer_Folio reads, taking the column whose position equals the
    ''' folio series.
    ''' </summary>
    Dim strClaveFol As String = "0001"
    Dim intI, intJ As Integer
    Dim strClaveIns As String = ""
    Dim decCan As Decimal = 0
    Dim strCtaContab As String
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strDesc As String
    Dim strCtaContabX As String
    Dim strClave As String
    Dim strCtaContabAnt As String
    ''' <summary>
    ''' strCveFol is the full loan key, series plus eight-digit number, set by Proceso_grabar for a
    ''' new loan and by Calcular_Saldos for a picked one.
    ''' </summary>
    Dim strCveCxc, strCveFol, staCnx As String
    ''' <summary>
    ''' strFolio1 holds the concept's folio series from Leer_Con, or the first two characters of a
    ''' picked key; strFolio2 holds the eight-digit number shown beside it.
    ''' </summary>
    Dim strDescX, strEmpImg, strCvePue, strCmbBas, strFechaG, strFolio1, strFolio2 As String
    Dim bolExisteNivInf, bolExisteCnt, bolExisteEmp, bolExistePue, bolExisteCon As Boolean
    Dim decDiasBas, decSuePer, decSueDia, decSueInt, decImp, decPag, decDeb, decHab, decSal As Decimal
    Dim intFolio, intCveFol As Integer
    ''' <summary>
    ''' Stays True until Load has cleared the fields, so the TextChanged handlers skip lookups while
    ''' the form is being set up.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim imgImagen As Image
    Dim strFolNom, strFolX, strStaFij, strTipX, strConX, strTip As String
    Dim decCar, decAbo, decSaldo As Decimal
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Order matters: bLoad stays True while fields are cleared, then edits are disabled and the
    ''' delete button hidden, so only the employee key can be typed first.
    ''' </summary>
    Private Sub frmNom_AltaPrestamos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveDep = ""
        strDep = ""
        Msg_Error()
        Inicializar_camposTxt()
        bLoad = False
        ActivarInactivar_campos(False)
        tbaPrincipal.Buttons(6).Visible = False
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub
    Private Sub frmNom_AltaPrestamos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dispose_Imagen()
    End Sub
    ''' <summary>
    ''' Toolbar buttons are addressed by position: 2 saves, 4 cancels and 6 deletes a picked loan.
    ''' Exceptions from save and cancel are discarded here.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Try
                    Proceso_grabar()
                Catch ex As Exception
                End Try
            Case 4
                Try
                    Proceso_cancelar()
                Catch ex As Exception
                End Try
            Case 6
                ' vwNom rows whose aFol equals the loan key count as payroll discounts already
                ' applied; Existe_Prestamo reports any such row through bolExisteDep.
                strDep = "SELECT * FROM vwNom WHERE aFol = " & PreparaStr(modClaveNom)
                Existe_Prestamo()
                If bolExisteDep = True Then
                    MessageBox.Show("No se permite la baja de este préstamo" & Chr(13) & lblFol1.Text & lblFol2.Text & "  " & lblDesc.Text.Trim & Chr(13) & "Importe: " & txtImp.Text.Trim & "  Pago: " & txtPag.Text.Trim & "  Fecha: " & dtpFec.Value.Date.ToShortDateString & Chr(13) & txtEmp.Text & " " & lblEmp.Text.Trim & Chr(13) & _
                    "Tiene descuentos de nómina. ", "Baja no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    'Busca saldo
                    cnnBDNom.ConnectionString = modstrcnnBDNom
                    cnnBDNom.Open()
                    ' Debits are summed over ledger rows of nature 0 and credits over nature 1.
                    ' SUM over no rows returns DBNull, whose conversion to Decimal throws, so the
                    ' catch turns an empty ledger into 0.
                    strSum = "SELECT SUM(NomCdx_Deb) FROM NomCdx WHERE NomCdx_Cve = " & PreparaStr(modClaveNom) & " AND NomCdx_Nat = " & PreparaStr("0")
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                    Try
                        decDeb = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decDeb = 0
                    End Try
                    strSum = "SELECT SUM(NomCdx_Hab) FROM NomCdx WHERE NomCdx_Cve = " & PreparaStr(modClaveNom) & " AND NomCdx_Nat = " & PreparaStr("1")
                    cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
                    Try
                        decHab = cmdSum.ExecuteScalar
                    Catch ex As Exception
                        decHab = 0
                    End Try
                    ' Example: a 5,000.00 debit with 4,000.00 of credits gives 1,000.00, which
                    ' blocks the deletion; only a balance of zero or less reaches Proceso_borrar.
                    decSal = decDeb - decHab
                    cnnBDNom.Close()
                    cnnBDNom.Dispose()
                    If decSal > 0 Then
                        MessageBox.Show("No se permite la baja de este préstamo" & Chr(13) & lblFol1.Text & lblFol2.Text & "  " & lblDesc.Text.Trim & Chr(13) & "Importe: " & txtImp.Text.Trim & "  Pago: " & txtPag.Text.Trim & "  Fecha: " & dtpFec.Value.Date.ToShortDateString & Chr(13) & txtEmp.Text & " " & lblEmp.Text.Trim & Chr(13) & _
                        "Tiene saldo de " & Format(decSal, "#,##0.00") & " por pagar.", "Baja no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        Try
                            Proceso_borrar()
                        Catch ex As Exception
                        End Try
                    End If
                End If
                ' Every outcome of the delete attempt ends with the form reset to the first step.
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
        End Select
    End Sub
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        'Leer empleado
        If bLoad = False Then
            ' The lookup fires only when the key reaches the box's MaxLength; the Enter/Down
            ' padding in txtEmp_KeyDown fills shorter keys with leading zeros. A found employee
            ' locks the key and moves focus to the concept.
            If Len(txtEmp.Text) = txtEmp.MaxLength Then
                Leer_Emp()
                If bolExisteEmp Then
                    Me.ErrorProv.SetError(txtEmp, "")
                    txtEmp.Enabled = False
                    txtCve.Enabled = True
                    txtCve.Focus()
                Else
                    Beep()
                    Me.ErrorProv.SetError(txtEmp, "El empleado no existe")
                    txtEmp.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Left-pads with zeros to five characters, e.g. 42 becomes 00042. The new text
                ' raises TextChanged, which then runs the lookup.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Escape are swallowed so they don't reach the box; other keys pass only if
        ' they are digits or control characters such as Backspace.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        'Leer concepto
        If bLoad = False Then
            ' Needs the full two-digit concept. Leer_Con sets strTip only when the concept exists,
            ' so for an unknown key strTip still holds the previous concept's type, and that value
            ' decides which error is shown.
            If Len(txtCve.Text) = txtCve.MaxLength Then
                Leer_Con()
                If strTip = "1" Then
                    ErrorProv.SetError(txtCve, "")
                    ' The fixed-status check box is offered only for concept 03; for a picked loan
                    ' the stored concept decides instead, below.
                    If txtCve.Text = "03" Then
                        chkStaFij.Visible = True
                    Else
                        chkStaFij.Visible = False
                    End If
                    If bolExisteCon = True Then
                        ErrorProv.SetError(txtCve, "")
                        dtpFec.Enabled = True
                        txtDesc.Enabled = True
                        txtImp.Enabled = True
                        txtPag.Enabled = True
                        If bolExistePre = False Then
                            'Asignar el número de folio
                            Try
                                ' Under Option Strict Off the series text converts to a number,
                                ' e.g. 03 becomes 3, which Leer_Folio uses as a column position. A
                                ' blank or non-numeric series falls back to 1.
                                intCveFol = strFolio1
                            Catch ex As Exception
                                intCveFol = 1
                            End Try
                            ' Only a preview: the number actually saved comes later from
                            ' Genera_folio. Leer_Folio also clears bolExisteCon, so the concept
                            ' flag has to be tested before this call, as above.
                            Leer_Folio()
                            ' Pads the number to eight digits, e.g. 42 becomes 00000042.
                            strFolio2 = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
                            lblFol1.Text = strFolio1
                            lblFol2.Text = strFolio2
                            'Buscar el documento en cxc
                            Leer_Cxc()
                            If strCveCxc <> 10 Then Beep()
                            ' If the previewed key already exists in NomCxc, the edit fields are
                            ' locked again and the folio labels cleared, so the user must enter
                            ' another concept.
                            If bolExisteCxc = True Then 'Ya existe el documento
                                MessageBox.Show("El documento " & lblFol1.Text.Trim & lblFol2.Text.Trim & " ya existe")
                                dtpFec.Enabled = False
                                txtDesc.Enabled = False
                                txtImp.Enabled = False
                                txtPag.Enabled = False
                                txtCve.Enabled = True
                                lblFol1.Text = ""
                                lblFol2.Text = ""
                                lblDesc.Text = ""
                                txtCve.Focus()
                                Exit Sub
                            End If
                        Else
                            ' A picked key splits into two series characters and eight number
                            ' characters, e.g. 0300000042 gives 03 and 00000042.
                            strFolio1 = Mid(modClaveNom, 1, 2)
                            strFolio2 = Mid(modClaveNom, 3, 8)
                            lblFol1.Text = strFolio1
                            lblFol2.Text = strFolio2

                            'Buscar el documento en cxc
                            Leer_Cxc2()
                            If strConX = "03" Then
                                chkStaFij.Visible = True
                            Else
                                chkStaFij.Visible = False
                            End If
                            txtCve.Enabled = False
                            dtpFec.Focus()
                        End If
                        ' Both branches end with the concept locked and focus on the date.
                        txtCve.Enabled = False
                        dtpFec.Focus()
                    Else
                        Beep()
                        Me.ErrorProv.SetError(txtCve, "No existe el concepto")
                        txtCve.Focus()
                    End If
                Else
                    Beep()
                    Me.ErrorProv.SetError(txtCve, "Debe ser concepto de préstamo...")
                End If
            End If
        End If
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Under Option Strict Off a nonzero length counts as True. A single digit is padded to
            ' two, e.g. 3 becomes 03, which raises TextChanged.
            If Len(txtCve.Text) Then
                txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") & txtCve.Text
            Else
                txtCve.Focus()
            End If
        End If
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub dtpFec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtDesc.Focus()
        End If
    End Sub
    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub
    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtImp.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Parses the typed amount into decImp, which ValidaCampos and the SQL statements use;
    ''' unparsable text becomes 0. For example, 1234.5 is shown back as 1,234.50 where the culture
    ''' groups thousands with a comma.
    ''' </summary>
    Private Sub txtImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus
        Try
            decImp = txtImp.Text
        Catch ex As Exception
            decImp = 0
        End Try
        txtImp.Text = Format(decImp, "#,##0.00")
    End Sub
    Private Sub txtPag_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPag.LostFocus
        Try
            decPag = txtPag.Text
        Catch ex As Exception
            decPag = 0
        End Try
        ' The concept equal to modCveInfo keeps six decimals in the payment, other concepts two.
        ' Leaving this field is what enables the save button.
        If txtCve.Text = modCveInfo Then
            txtPag.Text = Format(decPag, "#,##0.000000")
        Else
            txtPag.Text = Format(decPag, "#,##0.00")
        End If
        tbaPrincipal.Buttons(2).Enabled = True
    End Sub
    Private Sub mnuConEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmA As New frmNom_ConsultarEmps
        frmA.ShowDialog()
        ' The employee dialog returns its choice in modClaveEmp; assigning it to txtEmp raises the
        ' usual lookup.
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuAltEmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmA As New frmNom_AltaEmpleados
        frmA.ShowDialog()
        txtEmp.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuConCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCon.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        modSort = 1
        ' modStaRep, modSort and modStaPre are set before opening the concept list, which returns
        ' the chosen concept in modCvePos.
        modStaPre = 1
        Dim frmA As New frmNom_ConsultarConIngDed
        frmA.ShowDialog()
        If modCvePos = "" Then
            txtCve.Focus()
        Else
            txtCve.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuConFol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConFol.Click
        Cursor.Current = Cursors.WaitCursor
        modStaRep = 0
        ' The loan dialog receives the current employee through modClaveEmp. It returns the chosen
        ' loan key in modClaveNom and its concept in modClavePos.
        modClaveEmp = txtEmp.Text
        Dim frmA As New frmNom_ConsultarPrest
        frmA.ShowDialog()
        If modClaveNom = "" Then
            bolExistePre = False
            txtCve.Focus()
        Else
            ' bolExistePre must be True before txtCve is filled. That assignment raises
            ' TextChanged, which takes the saved-loan branch and fills lblFol1 and lblFol2, and
            ' Calcular_Saldos reads those labels next.
            bolExistePre = True
            tbaPrincipal.Buttons(6).Visible = True
            txtCve.Text = modClavePos
            fraSaldos.Visible = True
            Calcular_Saldos()
            dtpFec.Focus()
        End If
        modStaRep = 1
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub mnuInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInfo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmA As New frmNom_Informacion2
        frmA.ShowDialog()
        txtPag.Focus()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns the form to its empty state and drops any picked loan by clearing bolExistePre. The
    ''' photo leaves the box, but its Image object is released later by Exhibe_Imagen or
    ''' Dispose_Imagen.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        'Reinicia las etiquetas y botones
        fraSaldos.Visible = False
        lblCar.Text = ""
        lblAbo.Text = ""
        lblSal.Text = ""

        bolExistePre = False
        txtEmp.Text = ""       'empleado
        lblEmp.Text = ""
        lblSue.Text = ""
        lblInt.Text = ""
        lblDep.Text = ""
        lblDesDep.Text = ""
        lblPue.Text = ""
        lblDesPue.Text = ""
        txtCve.Text = ""
        lblFol1.Text = ""
        lblFol2.Text = ""
        dtpFec.Value = Today.Date      'fecha
        lblDesc.Text = ""
        txtDesc.Text = ""           'descripción
        strDesc = ""
        txtImp.Text = ""
        txtPag.Text = ""
        chkStaFij.Checked = False
        chkStaFij.Visible = False
        decImp = 0
        decPag = 0

        picEmp.Text = Nothing
        picEmp.Image = Nothing

        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtImp, "")
        ErrorProv.SetError(txtPag, "")
        ErrorProv.SetError(lblFol1, "")
    End Sub
    ''' <summary>
    ''' Toggles every editable field after the employee key, plus the save button at index 2.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtCve.Enabled = bolValor
        dtpFec.Enabled = bolValor
        txtDesc.Enabled = bolValor
        txtImp.Enabled = bolValor
        txtPag.Enabled = bolValor
        tbaPrincipal.Buttons(2).Enabled = bolValor
    End Sub
    ''' <summary>
    ''' ValidaCampos must pass first. A new loan takes its number from the series procedure and is
    ''' rechecked in NomCxc before the insert; a picked loan is updated by modClaveNom. Both paths
    ''' log to security and then write the ledger row, and the form resets unless a check exits
    ''' early.
    ''' </summary>
    Private Sub Proceso_grabar()
        If ValidaCampos() = False Then Exit Sub
        If chkStaFij.Checked = True Then
            strStaFij = "1"
        Else
            strStaFij = "0"
        End If
        If bolExistePre = False Then
            'Asignar el número de folio
            Seleccionar_Folio()
            If bolError = True Then
                Beep()
                MessageBox.Show("Debe asignar al concepto un número de folio de (01-25), si el tipo es préstamo o ahorro", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Genera_folio returns the number assigned by the series procedure, which replaces the
            ' preview number in lblFol2.
            Genera_folio()
            strFolio = StrDup(8 - Len(intFolio.ToString), "0") & intFolio.ToString
            strCveFol = lblFol1.Text.Trim & strFolio
            lblFol2.Text = strFolio
            If strCveFol = "" Then
                Beep()
                Me.ErrorProv.SetError(lblFol1, "No tiene folio asignado")
                txtEmp.Focus()
                Exit Sub
            Else
                Me.ErrorProv.SetError(lblFol1, "")
            End If
            'Buscar el documento en cxc
            Leer_Cxc()
            If bolExisteCxc = True Then 'Ya existe el documento
                MessageBox.Show("El documento " & lblFol1.Text.Trim & lblFol2.Text.Trim & " ya existe", "Registro no autorizado...", MessageBoxButtons.OK)
                Exit Sub
            End If
            'Alta del prestamo
            Try
                strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
                ' Column order is key, series, number, employee, amount, payment, date as
                ' yyyyMMdd, modTca, type 1, concept, description and fixed status. Leer_Cxc2 reads
                ' back by the same positions: 4 amount, 5 payment, 6 date, 8 type, 9 concept, 10
                ' description and 11 status.
                strDep = "INSERT INTO NomCxc VALUES (" & PreparaStr(strCveFol) & "," & PreparaStr(lblFol1.Text.Trim) & "," & PreparaStr(lblFol2.Text.Trim) & _
                "," & PreparaStr(txtEmp.Text.Trim) & "," & PreparaStr(decImp) & "," & PreparaStr(decPag) & "," & PreparaStr(strFechaG) & _
                "," & PreparaStr(modTca) & "," & PreparaStr("1") & "," & PreparaStr(txtCve.Text.Trim) & "," & PreparaStr(txtDesc.Text.Trim) & _
                "," & PreparaStr(strStaFij) & ")"
                dapDep.InsertCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                strDatos = strDep
                ' Actualiza_datos shows any database error itself and doesn't rethrow, so the log
                ' entry and ledger row below are still attempted after a failed insert.
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Prestamo, " & strCveFol & ", " & txtEmp.Text & ", " & lblEmp.Text.Trim & ", " & Format(decImp, "#,##0.00") & ", " & Format(decPag, "#,##0.00")
                Registra_seguridad()
                'Graba el cdx
                Grabar_Cdx()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapDep.Dispose()
            End Try
        Else
            If modClaveNom = "" Then
                Beep()
                Me.ErrorProv.SetError(lblFol1, "No tiene folio asignado")
                txtEmp.Focus()
                Exit Sub
            Else
                Me.ErrorProv.SetError(lblFol1, "")
            End If
            Try
                strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
                ' Only amount, payment, date, description and fixed status change; employee,
                ' concept and key keep their saved values.
                strDep = "UPDATE NomCxc SET  NomCxc_Imp = " & PreparaStr(decImp) & " ,NomCxc_Pag = " & PreparaStr(decPag) & " ,NomCxc_Fec = " & PreparaStr(strFechaG) & " ,NomCxc_Des = " & PreparaStr(txtDesc.Text.Trim) & " ,NomCxc_StaFij = " & PreparaStr(strStaFij) & _
                " WHERE NomCxc_Cve = " & PreparaStr(modClaveNom)
                dapDep.InsertCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                strDatos = strDep
                Actualiza_datos()
                strTipo = "M"
                ' strCveFol here is the key that Calcular_Saldos set when the loan was picked.
                strActividad = "Modificación: Prestamo, " & strCveFol & ", " & txtEmp.Text & ", " & lblEmp.Text.Trim & ", " & Format(decImp, "#,##0.00") & ", " & Format(decPag, "#,##0.00")
                Registra_seguridad()
                'Modifica cdx
                Grabar_Cdx()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapDep.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub
    ''' <summary>
    ''' Writes the ledger side of the loan. A new loan gets one debit row of nature 0 for the full
    ''' amount with zero credit, and an edit rewrites that nature 0 row by modClaveNom. Credit rows
    ''' of nature 1 are left untouched.
    ''' </summary>
    Private Sub Grabar_Cdx()
        strFolNom = ""
        If bolExistePre = False Then
            Try
                strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
                ' strFolNom is blank, so PreparaStr stores NULL in the last column; PreparaStr(0)
                ' gives the quoted 0 used for the credit.
                strCdx = "INSERT INTO NomCdx VALUES (" & PreparaStr(strCveFol) & "," & PreparaStr(lblFol1.Text.Trim) & "," & PreparaStr(lblFol2.Text.Trim) & _
                "," & PreparaStr(txtEmp.Text.Trim) & "," & PreparaStr("0") & "," & PreparaStr(decImp) & "," & PreparaStr(0) & "," & PreparaStr(strFechaG) & _
                "," & PreparaStr(txtDesc.Text.Trim) & "," & PreparaStr(strFolNom) & ")"
                dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
                strDatos = strCdx
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
            End Try
        Else
            Try
                strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
                strCdx = "UPDATE NomCdx SET  NomCdx_Deb = " & PreparaStr(decImp) & " ,NomCdx_Fec = " & PreparaStr(strFechaG) & " ,NomCdx_Des = " & PreparaStr(txtDesc.Text.Trim) & _
                " WHERE NomCdx_Cve = " & PreparaStr(modClaveNom) & " AND NomCdx_Nat = " & PreparaStr("0")
                dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
                strDatos = strCdx
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Maps the two-digit series to its own folio procedure, e.g. 07 to dbo.sp_Folio07, and keeps
    ''' the command text in strIncFolio for Genera_folio.
    ''' </summary>
    Private Sub Seleccionar_Folio()
        bolError = False
        Select Case lblFol1.Text.Trim
            Case "01"
                strIncFolio = "EXEC dbo.sp_Folio01 "
            Case "02"
                strIncFolio = "EXEC dbo.sp_Folio02 "
            Case "03"
                strIncFolio = "EXEC dbo.sp_Folio03 "
            Case "04"
                strIncFolio = "EXEC dbo.sp_Folio04 "
            Case "05"
                strIncFolio = "EXEC dbo.sp_Folio05 "
            Case "06"
                strIncFolio = "EXEC dbo.sp_Folio06 "
            Case "07"
                strIncFolio = "EXEC dbo.sp_Folio07 "
            Case "08"
                strIncFolio = "EXEC dbo.sp_Folio08 "
            Case "09"
                strIncFolio = "EXEC dbo.sp_Folio09 "
            Case "10"
                strIncFolio = "EXEC dbo.sp_Folio10 "
            Case "11"
                strIncFolio = "EXEC dbo.sp_Folio11 "
            Case "12"
                strIncFolio = "EXEC dbo.sp_Folio12 "
            Case "13"
                strIncFolio = "EXEC dbo.sp_Folio13 "
            Case "14"
                strIncFolio = "EXEC dbo.sp_Folio14 "
            Case "15"
                strIncFolio = "EXEC dbo.sp_Folio15 "
            Case "16"
                strIncFolio = "EXEC dbo.sp_Folio16 "
            Case "17"
                strIncFolio = "EXEC dbo.sp_Folio17 "
            Case "18"
                strIncFolio = "EXEC dbo.sp_Folio18 "
            Case "19"
                strIncFolio = "EXEC dbo.sp_Folio19 "
            Case "20"
                strIncFolio = "EXEC dbo.sp_Folio20 "
            Case "21"
                strIncFolio = "EXEC dbo.sp_Folio21 "
            Case "22"
                strIncFolio = "EXEC dbo.sp_Folio22 "
            Case "23"
                strIncFolio = "EXEC dbo.sp_Folio23 "
            Case "24"
                strIncFolio = "EXEC dbo.sp_Folio24 "
            Case "25"
                strIncFolio = "EXEC dbo.sp_Folio25 "
            Case Else
                bolError = True
        End Select
    End Sub
    ''' <summary>
    ''' Runs strIncFolio and takes the first column of the first row as the new number. On failure
    ''' the error is shown and intFolio keeps its previous value.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDNomFolio.ConnectionString = modstrcnnBDNom
            cnnBDNomFolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDNomFolio)
            intFolio = cmdFolio.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFolio.Dispose()
            cnnBDNomFolio.Close()
            cnnBDNomFolio.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Full reset to the first step: fields cleared, edits disabled, delete button hidden and focus
    ''' on the employee key.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        tbaPrincipal.Buttons(6).Visible = False
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub
    ''' <summary>
    ''' Asks for confirmation, then deletes the NomCxc header and every NomCdx row of the key,
    ''' credit rows included, and logs the deletion. Answering No still resets the form.
    ''' </summary>
    Private Sub Proceso_borrar()
        intMensaje = 1
        Respuesta = MessageBox.Show("Desea borrar el préstamo " & modClaveNom & " " & lblDesc.Text.Trim & Chr(13) & "Importe : " & txtImp.Text.Trim & ",  Pago: " & txtPag.Text.Trim & ",  Fecha: " & dtpFec.Value.Date.ToShortDateString & Chr(13) & txtEmp.Text & " " & lblEmp.Text.Trim, "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        ' MessageBox returns a DialogResult, and its Yes has the same value, 6, as
        ' MsgBoxResult.Yes, so the comparison holds under Option Strict Off.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                'Borra el préstamo
                strDep = "DELETE NomCxc WHERE NomCxc_Cve = " & PreparaStr(modClaveNom)
                dapDep.DeleteCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                strDatos = strDep
                Actualiza_datos()
                'Borra registros en el cdx
                strDep = "DELETE NomCdx WHERE NomCdx_Cve = " & PreparaStr(modClaveNom)
                dapDep.DeleteCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                strDatos = strDep
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Préstamo, " & modClaveNom & " " & lblDesc.Text.Trim & ", " & txtImp.Text.Trim & " / " & txtPag.Text.Trim & ", " & dtpFec.Value.ToShortDateString & ", " & txtEmp.Text & " " & lblEmp.Text.Trim
                ' Keeps only the first 200 characters of the activity text before logging.
                If Len(strActividad) > 200 Then
                    strActividad = Mid(strActividad, 1, 200)
                End If
                Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                dapDep.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub
    ''' <summary>
    ''' Runs whatever query the caller put in strDep and sets bolExisteDep when it returns at least
    ''' one row. Leer_Dep reuses the same flag and string, so callers must read them right after
    ''' this call.
    ''' </summary>
    Private Sub Existe_Prestamo()
        Try
            bolExisteDep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNom)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows = True Then
                bolExisteDep = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the employee row by column position and fills name, photo, puesto, departamento and
    ''' wages. bolExisteEmp becomes True only when a row was read, and each column has its own Try,
    ''' so a NULL column clears only its own value.
    ''' </summary>
    Private Sub Leer_Emp()
        'Recupera los datos del empleado
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If (darEmp.HasRows() = True) Then
                If darEmp.Read() Then
                    'Nombre
                    Try

                        ' The first character of modVecNom chooses the name order: 1 puts columns
                        ' 4 and 5 before column 3, any other value gives 3, 4, 5.
                        If Mid(modVecNom, 1, 1) = "1" Then
                            lblEmp.Text = darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim & " " & darEmp.GetString(3).Trim
                        Else
                            lblEmp.Text = darEmp.GetString(3).Trim & " " & darEmp.GetString(4).Trim & " " & darEmp.GetString(5).Trim
                        End If
                    Catch ex As Exception
                        lblEmp.Text = ""
                    End Try
                    Try
                        strEmpImg = darEmp.GetString(12).Trim
                        Exhibe_Imagen()
                    Catch ex As Exception
                    End Try
                    'Puesto
                    decSueDia = 0
                    Try
                        lblPue.Text = darEmp.GetString(17).Trim
                        strCvePue = lblPue.Text
                        Leer_Pue()
                    Catch ex As Exception
                        lblPue.Text = ""
                        strCvePue = ""
                    End Try
                    'Departamento
                    Try
                        lblDep.Text = darEmp.GetString(18).Trim
                        strCveDep = lblDep.Text
                        Leer_Dep()
                    Catch ex As Exception
                        lblDep.Text = ""
                    End Try
                    'Sueldos
                    'Días base
                    Try
                        decDiasBas = darEmp.GetDecimal(32)
                    Catch ex As Exception
                        decDiasBas = 0
                    End Try
                    'Sueldo de la percepción fija
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    Try
                        strCmbBas = darEmp.GetString(33).Trim
                    Catch ex As Exception
                        strCmbBas = "0"
                    End Try
                    Try
                        decSuePer = darEmp.GetDecimal(34)
                    Catch ex As Exception
                        decSuePer = 0
                    End Try
                    ' When column 33 is 1, the fixed perception in column 34 replaces the puesto
                    ' wage; for example, puesto 300.00 with perception 450.00 shows 450.00. Any
                    ' other value keeps the puesto wage.
                    Select Case strCmbBas
                        Case "1"
                            decSueDia = decSuePer
                    End Select
                    lblSue.Text = Format(decSueDia, "#,##0.00")
                    'Sueldo integrado
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    lblInt.Text = Format(decSueInt, "#,##0.00")
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Disposes the previous Image first, since Image.FromFile keeps its file open. Any failure,
    ''' such as a missing file, is ignored, and the box stays hidden if it was hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Try
            If IsNothing(imgImagen) = False Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(modPathEmpleados & strEmpImg)
            picEmp.Image = imgImagen
            picEmp.Show()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Called when the form closes to release the last loaded photo.
    ''' </summary>
    Private Sub Dispose_Imagen()
        Try
            If IsNothing(imgImagen) = False Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the department in strCveDep and shows column 1 as its description; sets
    ''' bolExisteDep and overwrites strDep.
    ''' </summary>
    Private Sub Leer_Dep()
        'Recupera la descripcion
        Try
            bolExisteDep = False
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If (darDep.HasRows() = True) Then
                If darDep.Read() Then
                    'Descripción
                    Try
                        lblDesDep.Text = darDep.GetString(1).Trim
                    Catch ex As Exception
                        lblDesDep.Text = ""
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
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the puesto's column 1 as its description and takes column 2 as the daily wage in
    ''' decSueDia, which Leer_Emp may then override.
    ''' </summary>
    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(strCvePue)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If (darPue.HasRows() = True) Then
                If darPue.Read() Then
                    'Descripción
                    Try
                        lblDesPue.Text = darPue.GetString(1).Trim
                    Catch ex As Exception
                        lblDesPue.Text = ""
                    End Try
                    'Sueldo
                    Try
                        decSueDia = darPue.GetDecimal(2)
                    Catch ex As Exception
                        decSueDia = 0
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Finds the concept with NomCon_Cve 1 at position txtCve. Column 4 gives its description,
    ''' column 11 its folio series and column 10 its type, where 1 marks a loan.
    ''' </summary>
    Private Sub Leer_Con()
        'Recupera la descripcion
        Try
            bolExisteCon = False
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " & PreparaStr(1) & " AND NomCon_Pos = " & PreparaStr(txtCve.Text)
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader
            If (darCon.HasRows = True) Then
                If darCon.Read = True Then
                    'Descripción
                    Try
                        lblDesc.Text = darCon.GetString(4).Trim
                    Catch ex As Exception
                        lblDesc.Text = ""
                    End Try
                    'Folio
                    Try
                        strFolio1 = darCon.GetString(11).Trim
                    Catch ex As Exception
                        strFolio1 = ""
                    End Try
                    'Tipo (1=préstamo)
                    Try
                        strTip = darCon.GetString(10).Trim
                    Catch ex As Exception
                        strTip = ""
                    End Try
                    bolExisteCon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCon.Dispose()
            dapCon.Dispose()
            darCon.Close()
            cnnBDNomCon.Close()
            cnnBDNomCon.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the NomFol row keyed strClaveFol and sets intFolio to the value at column intCveFol
    ''' plus one; for example, series 03 with 41 stored there gives 42. An unreadable value gives 1,
    ''' and a missing row leaves 0.
    ''' </summary>
    Private Sub Leer_Folio()
        'Recupera el ultimo folio del concepto
        intFolio = 0
        Try
            bolExisteCon = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            strFol = "SELECT * FROM NomFol WHERE NomFol_Cve = " & PreparaStr(strClaveFol)
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader
            If (darFol.HasRows() = True) Then
                If darFol.Read() Then
                    Try
                        intFolio = darFol.GetInt32(intCveFol) + 1
                    Catch ex As Exception
                        intFolio = 1
                    End Try
                    bolExisteFol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDNomFol.Close()
            cnnBDNomFol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only sets bolExisteCxc, when a NomCxc row exists for the key built from the two folio
    ''' labels.
    ''' </summary>
    Private Sub Leer_Cxc()
        strCveCxc = lblFol1.Text.Trim & lblFol2.Text.Trim
        Try
            bolExisteCxc = False
            cnnBDNomCxc.ConnectionString = modstrcnnBDNom
            cnnBDNomCxc.Open()
            strCxc = "SELECT * FROM NomCxc WHERE NomCxc_Cve = " & PreparaStr(strCveCxc)
            cmdCxc = New SqlClient.SqlCommand(strCxc, cnnBDNomCxc)
            dapCxc.SelectCommand = New SqlClient.SqlCommand(strCxc, cnnBDNomCxc)
            darCxc = cmdCxc.ExecuteReader
            If (darCxc.HasRows() = True) Then
                If (darCxc.Read() = True) Then
                    bolExisteCxc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCxc.Dispose()
            dapCxc.Dispose()
            darCxc.Close()
            cnnBDNomCxc.Close()
            cnnBDNomCxc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Like Leer_Cxc but also loads the saved loan into the form; used only for a picked loan.
    ''' </summary>
    Private Sub Leer_Cxc2()

        strCveCxc = lblFol1.Text.Trim & lblFol2.Text.Trim
        Try
            bolExisteCxc = False
            cnnBDNomCxc.ConnectionString = modstrcnnBDNom
            cnnBDNomCxc.Open()
            strCxc = "SELECT * FROM NomCxc WHERE NomCxc_Cve = " & PreparaStr(strCveCxc)
            cmdCxc = New SqlClient.SqlCommand(strCxc, cnnBDNomCxc)
            dapCxc.SelectCommand = New SqlClient.SqlCommand(strCxc, cnnBDNomCxc)
            darCxc = cmdCxc.ExecuteReader
            If (darCxc.HasRows() = True) Then
                If (darCxc.Read() = True) Then
                    'Fecha
                    Try
                        ' The date passes through its short-date text, which drops the time; a
                        ' NULL date falls back to today.
                        dtpFec.Value = darCxc.GetDateTime(6).ToShortDateString
                    Catch ex As Exception
                        dtpFec.Value = Today.ToShortDateString
                    End Try
                    'Tipo
                    Try
                        strTipX = darCxc.GetString(8)
                    Catch ex As Exception
                        strTipX = ""
                    End Try
                    'Concepto
                    Try
                        strConX = darCxc.GetString(9)
                    Catch ex As Exception
                        strConX = ""
                    End Try
                    'Descripción
                    Try
                        txtDesc.Text = darCxc.GetString(10)
                    Catch ex As Exception
                        txtDesc.Text = ""
                    End Try
                    'Importe
                    Try
                        decImp = darCxc.GetDecimal(4)
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    txtImp.Text = Format(decImp, "#,##0.00")
                    'pago
                    Try
                        decPag = darCxc.GetDecimal(5)
                    Catch ex As Exception
                        decPag = 0
                    End Try
                    ' Same decimal rule as txtPag_LostFocus: six places for the modCveInfo
                    ' concept, two otherwise.
                    If txtCve.Text = modCveInfo Then
                        txtPag.Text = Format(decPag, "#,##0.000000")
                    Else
                        txtPag.Text = Format(decPag, "#,##0.00")
                    End If
                    Try
                        strStaFij = darCxc.GetString(11)
                    Catch ex As Exception
                        strStaFij = "0"
                    End Try
                    If strStaFij = "1" Then
                        chkStaFij.Checked = True
                    Else
                        chkStaFij.Checked = False
                    End If
                    bolExisteCxc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCxc.Dispose()
            dapCxc.Dispose()
            darCxc.Close()
            cnnBDNomCxc.Close()
            cnnBDNomCxc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Executes the statement in strDatos on its own opened connection. Errors are shown in a box
    ''' and swallowed, so callers can't tell success from failure.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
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
    ''' The description must be non-empty and must not start with a space; amount and payment may be
    ''' zero but not negative. The amounts checked are those parsed at the last LostFocus of their
    ''' boxes.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            Me.ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            Me.ErrorProv.SetError(txtDesc, "")
        End If
        If decImp < 0 Then
            Beep()
            Me.ErrorProv.SetError(txtImp, "importe del préstamo inválido")
            txtImp.Focus()
            Return False
        End If
        If decPag < 0 Then
            Beep()
            Me.ErrorProv.SetError(txtPag, "Importe de la cantidad a pagar por nomina es inválida")
            txtPag.Focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Turns a value into a SQL literal: blank or all-space input becomes NULL, otherwise single
    ''' quotes are doubled and the trimmed text is quoted, e.g. it's becomes 'it''s'. Numbers arrive
    ''' already converted to strings under Option Strict Off.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function
    ''' <summary>
    ''' intMensaje 1 asks to confirm a deletion and stores the answer in Respuesta; 2 warns that the
    ''' record is related.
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
    ''' Enables ctrlMenu(intJ) only when the character at position intAut in modOpciones is 1.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Sums every debit and credit in NomCdx for the key in the folio labels, without filtering by
    ''' nature, and shows charges, payments and their difference; for example, 10,000.00 less
    ''' 3,500.00 leaves 6,500.00. It also sets strCveFol, which the later update's log entry uses.
    ''' </summary>
    Private Sub Calcular_Saldos()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        strCveFol = lblFol1.Text + lblFol2.Text
        strSum = "SELECT SUM(NomCdx_Deb) FROM NomCdx WHERE NomCdx_Cve = " & PreparaStr(strCveFol)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0
        End Try
        lblCar.Text = Format(decCar, "#,##0.00")
        strSum = "SELECT SUM(NomCdx_Hab) FROM NomCdx WHERE NomCdx_Cve = " & PreparaStr(strCveFol)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0
        End Try
        lblAbo.Text = Format(decAbo, "#,##0.00")
        decSaldo = decCar - decAbo
        lblSal.Text = Format(decSaldo, "#,##0.00")
        cnnBDNom.Close()
        cnnBDNom.Dispose()

    End Sub

End Class
