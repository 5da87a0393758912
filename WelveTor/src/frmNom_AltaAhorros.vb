''' <summary>
''' Records a savings entry for one employee against a savings-type concept, and can also change
''' that entry, record a payment against it or delete it. A full-length employee code triggers
''' Leer_Emp, which chains to Leer_Pue and Leer_Dep; a full-length concept code triggers Leer_Con,
''' then either Leer_Folio and Leer_Cxp to preview a new document key, or Leer_Cxp2 to load an entry
''' picked from the search menu. Proceso_grabar chooses between insert, update and payment from
''' bolExisteAho and chkPago, takes a new number from a per-series stored procedure, and sends every
''' write through Actualiza_datos. Class fields such as strDep, strCveFol, decImp and bolExisteAho,
''' and module values such as modClave, carry state from one handler to the next, so the order in
''' which the handlers run decides what gets saved.
''' </summary>
Public Class frmNom_AltaAhorros
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region


    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each of these connections is configured, opened, closed and disposed within a single method,
    ''' so none stays open between calls. cnnBDNom is shared by Existe_Ahorro, Actualiza_datos and
    ''' Calcular_Saldos, which only ever run one after another.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomEmp As New SqlClient.SqlConnection
    Dim cnnBDNomFol As New SqlClient.SqlConnection
    Dim cnnBDNomDep As New SqlClient.SqlConnection
    Dim cnnBDNomFolio As New SqlClient.SqlConnection
    Dim cnnBDNomCxp As New SqlClient.SqlConnection
    Dim cnnBDNomCon As New SqlClient.SqlConnection
    Dim cnnBDNomPue As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection

    Dim strSum As String
    Dim cmdSum As New SqlClient.SqlCommand

    Dim strCdx As String
    Dim dapCdx As New SqlClient.SqlDataAdapter

    Dim dapEmp As New SqlClient.SqlDataAdapter
    Dim darEmp As SqlClient.SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapDep As New SqlClient.SqlDataAdapter
    Dim cmdDep As New SqlClient.SqlCommand
    Dim darDep As SqlClient.SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String

    Dim dapCxp As New SqlClient.SqlDataAdapter
    Dim cmdCxp As New SqlClient.SqlCommand
    Dim darCxp As SqlClient.SqlDataReader
    Dim dasCxp As New DataSet
    Dim strCxp As String

    Dim dapCon As New SqlClient.SqlDataAdapter
    Dim cmdCon As New SqlClient.SqlCommand
    Dim darCon As SqlClient.SqlDataReader
    Dim dasCon As New DataSet
    Dim strCon As String

    Dim dapFol As New SqlClient.SqlDataAdapter
    Dim cmdFol As New SqlClient.SqlCommand
    Dim darFol As SqlClient.SqlDataReader
    Dim dasFol As New DataSet
    Dim strFol As String

    Dim dapPue As New SqlClient.SqlDataAdapter
    Dim cmdPue As New SqlClient.SqlCommand
    Dim darPue As SqlClient.SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String

    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String

    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String

    Dim cmdNomCta As New SqlClient.SqlCommand
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim intAut As Integer

    ''' <summary>
    ''' Autoriza_opcion reads intAut and intJ against ctrlMenu; the array has slots 0 and 1.
    ''' </summary>
    Dim intMaxOpc As Integer = 1
    Dim ctrlMenu(1) As MenuItem
    Dim strIncFolio As String
    Dim cmdFolio As New SqlClient.SqlCommand
    Dim strFolio As String
    Dim bolExisteDep As Boolean
    Dim bolExisteCec As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim bolExisteFol As Boolean
    Dim bolExisteCxp As Boolean
    Dim strTemporal As String
    Dim strCenCto As String

    ''' <summary>
    ''' Msg_Error fills slots 0 to 7 only; the rest stay Nothing.
    ''' </summary>
    Dim MsgErr(10) As String
    ''' <summary>
    ''' Key of the single NomFol row that Leer_Folio reads to preview the next document number.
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
    Dim strCveCxp As String
    Dim strCveFol As String
    Dim strDes As String
    Dim strTip As String
    Dim staCnx As String
    Dim strDescX As String

    Dim strEmpImg As String
    Dim strCvePue As String
    Dim strCmbBas As String
    Dim strFechaG As String
    Dim strFolio1 As String
    Dim strFolio2 As String

    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteCon As Boolean
    Dim bolExisteAho As Boolean

    Dim decDiasBas As Decimal
    Dim decSuePer As Decimal
    Dim decSueDia As Decimal
    Dim decSueInt As Decimal
    Dim decImp As Decimal
    Dim decPag As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decSal As Decimal
    Dim intFolio As Integer
    Dim intCveFol As Integer

    ''' <summary>
    ''' Stays True until the form has cleared its fields on first load, so the TextChanged handlers
    ''' skip their lookups during that clearing.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' Holds the current employee photo so it can be disposed before a new one is loaded and again
    ''' when the form closes.
    ''' </summary>
    Dim imgImagen As Image
    Dim strFolNom As String

    Dim decCar As Decimal
    Dim decAbo As Decimal
    Dim decSaldo As Decimal

    Dim claRegSeg As New claseRegistraSeguridad

#Region " Eventos generales "

#Region " Eventos "

    Private Sub frmNom_AltaAhorros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Both are cleared so that no earlier value of the shared module key or of the query text
        ' carries into this form.
        modClaveDep = ""
        strDep = ""
        Msg_Error()
        Inicializar_camposTxt()
        ' bLoad is lowered only after the fields are cleared. Later clears set the code boxes to
        ' "", which never reaches MaxLength, so they do not start a lookup either.
        bLoad = False
        ActivarInactivar_campos(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

    Private Sub frmNom_AltaAhorros_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dispose_Imagen()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Toolbar positions 2, 4 and 6 act as save, cancel and delete; any other button index does
        ' nothing here.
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
                ' Before deleting, vwNom is queried for rows whose aFol equals the chosen record
                ' key; any row at all sets bolExisteDep and blocks the delete.
                strDep = "SELECT * FROM vwNom WHERE aFol = " + PreparaStr(modClaveNom)
                Existe_Ahorro()
                If bolExisteDep Then
                    MessageBox.Show("No se permite la baja de este ahorro" + Chr(13) + lblFol1.Text + lblFol2.Text + "  " + lblDesc.Text.Trim + Chr(13) + _
                    "Importe: " + txtImp.Text.Trim + "  Pago: " + txtImp.Text.Trim + "  Fecha: " + _
                    dtpFec.Value.Date.ToShortDateString + Chr(13) + txtEmp.Text + " " + lblEmp.Text.Trim + Chr(13) + _
                      "Tiene ahorros en nómina. ", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Try
                        Proceso_borrar()
                    Catch ex As Exception
                    End Try
                End If
                ' Both branches end with the form cleared and focus on the concept box, since
                ' Proceso_borrar resets the form as well.
                txtCve.Enabled = True
                Proceso_cancelar()
                txtCve.Focus()
        End Select
    End Sub

#End Region

#Region " Empleado "

    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        ' The lookup waits until the code fills the box. Enter in txtEmp_KeyDown pads the code
        ' with zeros, for example "42" becomes "00042", and that change raises this event again
        ' with the full length.
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            Leer_Emp()
            If bolExisteEmp Then
                ErrorProv.SetError(txtEmp, "")
                ' Once a valid employee is found, the code box is locked so the employee cannot
                ' change under the entry being built, and input moves on to the concept.
                txtEmp.Enabled = False
                txtCve.Enabled = True
                txtCve.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtEmp, "El empleado no existe")
                txtEmp.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Pads to five characters with leading zeros. The result only triggers the lookup
                ' when it equals txtEmp.MaxLength.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") + txtEmp.Text
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Escape are swallowed so they put no character in the box. After that,
        ' only digits and control keys such as Backspace get through.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

#End Region

#Region " Concepto "

    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad = True Then
            Exit Sub
        End If
        If Len(txtCve.Text) = txtCve.MaxLength Then
            ' Leer_Con fills lblDesc, strFolio1 (the series) and strTip. Only type "2" is
            ' accepted, and this check runs before the existence test below.
            Leer_Con()
            If strTip <> "2" Then
                Beep()
                ErrorProv.SetError(txtCve, "Debe ser concepto de ahorro...")
                Exit Sub
            Else
                ErrorProv.SetError(txtCve, "")
            End If
            If bolExisteCon = False Then
                Beep()
                ErrorProv.SetError(txtCve, "No existe el concepto")
                txtCve.Focus()
                Exit Sub
            Else
                ErrorProv.SetError(txtCve, "")
                dtpFec.Enabled = True
                txtImp.Enabled = True
                ' For a new entry, the series text picks a column of the NomFol row. For example,
                ' series "03" gives intCveFol 3; if that column holds 11, Leer_Folio returns 12
                ' and the preview key becomes "03" + "00000012". A non-numeric series falls back
                ' to column 1.
                If bolExisteAho = False Then
                    Try
                        intCveFol = CInt(strFolio1)
                    Catch ex As Exception
                        intCveFol = 1
                    End Try
                    Leer_Folio()
                    strFolio2 = StrDup(8 - Len(intFolio.ToString), "0") + intFolio.ToString
                    lblFol1.Text = strFolio1   :       lblFol2.Text = strFolio2
                    ' If the previewed key is already in NomCxp, the concept entry is undone: the
                    ' labels are cleared and the concept box is reopened so another concept can be
                    ' chosen.
                    Leer_Cxp()
                    If bolExisteCxp Then
                        MessageBox.Show("El documento " + lblFol1.Text.Trim + lblFol2.Text.Trim + " ya existe")
                        dtpFec.Enabled = False
                        txtImp.Enabled = False
                        txtCve.Enabled = True
                        lblFol1.Text = ""      :      lblFol2.Text = ""
                        lblDesc.Text = ""
                        txtCve.Focus()
                        Exit Sub
                    End If
                Else
                    ' For an entry chosen from the search menu, modClave holds the stored key: the
                    ' first two characters are the series and the next eight are the number.
                    ' Leer_Cxp2 then loads its date, description and amount.
                    strFolio1 = Mid(modClave, 1, 2)
                    strFolio2 = Mid(modClave, 3, 8)
                    lblFol1.Text = strFolio1   :       lblFol2.Text = strFolio2
                    Leer_Cxp2()
                    txtCve.Enabled = False
                    dtpFec.Focus()
                End If
                ' On both the new and the existing path the concept is locked once accepted, so
                ' the key shown in the labels matches what will be saved.
                txtCve.Enabled = False
                dtpFec.Focus()
            End If
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                ' Pads to two digits, for example "7" becomes "07", which fills the box and raises
                ' TextChanged again.
                txtCve.Text = StrDup(2 - Len(txtCve.Text), "0") + txtCve.Text
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

#End Region

#Region " Fecha "

    Private Sub dtpFec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpFec.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtImp.Focus()
        End If
    End Sub

#End Region

#Region " Descripción "

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtImp.Focus()
        End If
    End Sub

#End Region

#Region " Importe "

    ''' <summary>
    ''' A blank or unparsable amount becomes 0. The value is then shown with thousands separators,
    ''' for example "1234.5" becomes "1,234.50". The save button only becomes available after this
    ''' box has been left at least once.
    ''' </summary>
    Private Sub txtImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus
        Try
            decImp = CDec(txtImp.Text)
        Catch ex As Exception
            decImp = 0
        End Try
        txtImp.Text = Format(decImp, "#,##0.00")
        tbaPrincipal.Buttons(2).Enabled = True
    End Sub

#End Region

#Region " Menús "

#Region " Empleados "

    Private Sub mnuConEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmNom_ConsultarEmps
        frmConsulta.ShowDialog()
        ' The search dialog returns its choice in modClaveEmp. Assigning it to txtEmp raises
        ' TextChanged, which runs the employee lookup.
        If modClaveEmp = "" Then
            txtEmp.Focus()
        Else
            txtEmp.Text = modClaveEmp
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltEmp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltEmp.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmNom_AltaEmpleados
        frmConsulta.ShowDialog()
        txtEmp.Focus()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region " Concepto de ahorro "

    Private Sub mnuConCon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConCon.Click
        Cursor.Current = Cursors.WaitCursor
        ' These module values are set just before the dialog opens, so the dialog reads them when
        ' it starts.
        modStaRep = 0   :       modSort = 1   :       modStaPre = 2
        Dim frmConsulta As New frmNom_ConsultarConIngDed
        frmConsulta.ShowDialog()
        If modCvePos = "" Then
            txtCve.Focus()
        Else
            ' Assigning the chosen position raises txtCve_TextChanged, which runs the concept
            ' lookup and folio preview.
            txtCve.Text = modCvePos
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConReg.Click
        Cursor.Current = Cursors.WaitCursor
        ' The current employee is passed through modClaveEmp so the dialog can work with it.
        ' modClave returned by the dialog is kept in modClaveNom, which the delete path uses.
        modStaRep = 0   :   modClaveEmp = txtEmp.Text
        Dim frmConsulta As New frmNom_ConsultarAhorros
        frmConsulta.ShowDialog()
        modClaveNom = modClave
        If modClavePos = "" Then
            bolExisteAho = False
            chkPago.Checked = False
            chkPago.Visible = False
            txtCve.Focus()
        Else
            ' bolExisteAho must be set before txtCve.Text is assigned, because the TextChanged
            ' handler raised by that assignment reads it to take the existing-entry branch.
            bolExisteAho = True
            tbaPrincipal.Buttons(6).Visible = True
            ' Mid drops the first character of modClavePos, for example "107" becomes "07". When
            ' the text changes, TextChanged fills lblFol1 and lblFol2 from modClave before
            ' Calcular_Saldos below reads them.
            txtCve.Text = Mid(modClavePos, 2)
            chkPago.Visible = True

            fraSaldos.Visible = True
            Calcular_Saldos()
            dtpFec.Focus()
        End If
        ' modStaRep is set back to 1 after the dialog closes, replacing the 0 set above.
        modStaRep = 1
        Cursor.Current = Cursors.Default
    End Sub

#End Region

#End Region

#Region " Eventos de controles "

    Private Sub chkPago_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPago.CheckedChanged
        ' Payment mode clears the box for a fresh amount. Unchecking shows decImp again, and
        ' because txtImp_LostFocus overwrites decImp, that is the last amount parsed, which may be
        ' a payment typed meanwhile.
        If chkPago.Checked Then
            txtImp.Text = ""
            lblImp.Text = "Pago"
            ToolTip1.SetToolTip(txtImp, "Importe del pago")
            ToolTip1.SetToolTip(lblImp, "Importe del pago")
        Else
            txtImp.Text = Format(decImp, "#,##0.00")
            lblImp.Text = "Importe"
            ToolTip1.SetToolTip(txtImp, "Importe del ahorro")
            ToolTip1.SetToolTip(lblImp, "Importe del ahorro")
        End If
        txtImp.Focus()
    End Sub

#End Region

#Region " Procedimientos "

#Region " Inicializar / activar "

    Private Sub Inicializar_camposTxt()
        fraSaldos.Visible = False
        lblCar.Text = ""  :       lblAbo.Text = ""  :       lblSal.Text = ""
        chkPago.Checked = False :       chkPago.Visible = False
        ' Resetting bolExisteAho makes the next concept lookup treat the entry as new unless the
        ' search menu sets it again.
        bolExisteAho = False

        txtEmp.Text = ""           :          lblEmp.Text = ""
        lblSue.Text = ""           :          lblInt.Text = ""
        lblDep.Text = ""           :          lblDesDep.Text = ""
        lblPue.Text = ""           :          lblDesPue.Text = ""
        txtCve.Text = ""            :          lblFol1.Text = ""  :       lblFol2.Text = ""
        dtpFec.Value = Today.Date :          lblDesc.Text = ""  :       strDesc = ""
        txtImp.Text = ""      :    decImp = 0  : decPag = 0
        picEmp.Text = Nothing :    picEmp.Image = Nothing
        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtImp, "")
    End Sub

    ''' <summary>
    ''' txtEmp is left alone here; every caller enables it separately after disabling the rest.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtCve.Enabled = bolValor
        dtpFec.Enabled = bolValor
        txtImp.Enabled = bolValor
        tbaPrincipal.Buttons(2).Enabled = bolValor
    End Sub

#End Region

#Region " Grabar "

    Private Sub Proceso_grabar()
        If ValidaCampos() = False Then
            Exit Sub
        End If

        ' There are three paths: a new entry (insert a NomCxp row plus an opening NomCd2 row), an
        ' existing entry (update both), or a payment (insert one NomCd2 row only).
        If chkPago.Checked = False Then
            If bolExisteAho = False Then
                ' Only series "01" through "25" have a stored procedure; any other series sets
                ' bolError and stops the save before a number is taken.
                Seleccionar_Folio()
                If bolError Then
                    Beep()
                    MessageBox.Show("Debe asignar al concepto un número de folio de (01-25), si el tipo es préstamo o ahorro", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' The number shown earlier came from Leer_Folio. At save time it is replaced by
                ' the value the series' stored procedure returns, padded to eight digits, for
                ' example 12 becomes "00000012".
                Genera_folio()
                strFolio = StrDup(8 - Len(intFolio.ToString), "0") + intFolio.ToString
                strCveFol = lblFol1.Text.Trim + strFolio
                lblFol2.Text = strFolio
                ' The key is checked again here because the earlier check ran on the previewed
                ' folio when the concept was entered, not on the folio generated at save time.
                Leer_Cxp()
                If bolExisteCxp Then
                    MessageBox.Show("El documento " + lblFol1.Text.Trim + lblFol2.Text.Trim + " ya existe", "Registro no autorizado...", MessageBoxButtons.OK) : Exit Sub
                End If
                If strCveFol = "" Then
                    Beep()
                    ErrorProv.SetError(lblFol1, "No tiene folio asignado")
                    txtEmp.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(lblFol1, "")
                    Try
                        ' The date is written as eight digits in year, month, day order, which
                        ' does not depend on regional date settings.
                        strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
                        ' The values are positional, so they must follow NomCxp's column order:
                        ' key, series, number, employee, amount, date, modTca, the literal "1",
                        ' concept and description.
                        strDep = "INSERT INTO NomCxp VALUES (" + PreparaStr(strCveFol) + "," + PreparaStr(lblFol1.Text) + "," + _
                        PreparaStr(lblFol2.Text) + "," + PreparaStr(txtEmp.Text) + "," + PreparaStr(CStr(decImp)) + "," + _
                        PreparaStr(strFechaG) + "," + PreparaStr(CStr(modTca)) + "," + PreparaStr("1") + "," + _
                        PreparaStr(txtCve.Text) + "," + PreparaStr(lblDesc.Text.Trim) + ")"
                        dapDep.InsertCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                        strDatos = strDep
                        Actualiza_datos()
                        ' Registra_seguridad takes no arguments, so the action type and text are
                        ' set in these shared fields just before it is called.
                        strTipo = "A"
                        strActividad = "Alta: Ahorro, " + strCveFol + ", " + _
                        txtEmp.Text + ", " + lblEmp.Text.Trim + ", " + Format(decImp, "#,##0.00")
                        Registra_seguridad()
                        ' The opening detail row is written only after the header insert succeeds;
                        ' an exception from Actualiza_datos jumps to the Catch and skips it.
                        Grabar_Cdx()
                        Beep()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        dapDep.Dispose()
                    End Try
                End If
            Else
                ' Updates are keyed on modClave, the key returned by the search dialog, not on the
                ' label text.
                If modClave = "" Then
                    Beep()
                    ErrorProv.SetError(lblFol1, "No tiene folio asignado")
                    txtEmp.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(lblFol1, "")
                    Try
                        strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
                        ' Only the date and amount change. The key, employee and concept of the
                        ' stored entry stay as they were.
                        strDep = "UPDATE NomCxp SET  NomCxp_Fec = " + PreparaStr(strFechaG) + " ,NomCxp_Imp = " + _
                        PreparaStr(CStr(decImp)) + " WHERE NomCxp_Cve = " + PreparaStr(modClave)
                        dapDep.InsertCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                        strDatos = strDep
                        Actualiza_datos()
                        strTipo = "M"
                        ' On this path strCveFol is not set by this method; it still holds the key
                        ' assigned in Calcular_Saldos when the entry was chosen.
                        strActividad = "Modificación: Ahorro, " + strCveFol + ", " + _
                        txtEmp.Text + ", " + lblEmp.Text.Trim + ", " + Format(decImp, "#,##0.00")
                        Registra_seguridad()
                        Grabar_Cdx()
                        Beep()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        dapDep.Dispose()
                    End Try
                End If
            End If
        Else
            ' A payment adds one detail row and leaves the NomCxp header as it is. Its description
            ' is the concept description prefixed with "PAGO ".
            strDes = "PAGO " + lblDesc.Text.Trim
            strCveFol = lblFol1.Text + lblFol2.Text
            ' Splits the combined key back into series and number, for example "0300000012" gives
            ' "03" and "00000012".
            strFol = Mid(strCveFol, 1, 2)   :   strFolio = Mid(strCveFol, 3)
            strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
            Try
                ' Compared with the opening row in Grabar_Cdx, this row has "0" in the fifth value
                ' instead of "1", and the amount in the sixth value where the opening row has 0.
                strCdx = "INSERT INTO NomCd2 VALUES (" + PreparaStr(strCveFol) + "," + _
                PreparaStr(strFol) + "," + PreparaStr(strFolio) + "," + _
                PreparaStr(txtEmp.Text) + "," + PreparaStr("0") + "," + _
                PreparaStr(CStr(decImp)) + "," + PreparaStr(CStr(0)) + "," + _
                PreparaStr(strFechaG) + "," + PreparaStr(strDes) + "," + _
                PreparaStr(txtCve.Text) + "," + PreparaStr("1" + txtCve.Text) + ")"
                dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDNom)
                strDatos = strCdx
                Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapCdx.Dispose()
            End Try
        End If
        ' Every path that passes validation and the folio checks ends by clearing the form. This
        ' happens whether or not the database calls succeeded, since the Catch around each call to
        ' Actualiza_datos shows its error.
        Proceso_cancelar()
    End Sub

    Private Sub Grabar_Cdx()
        ' strFolNom is left empty, so PreparaStr writes SQL NULL in that column of the opening
        ' row.
        strFolNom = ""
        ' A new entry gets an opening row with zero amounts. An existing entry instead has the row
        ' whose NomCd2_Nat is "1" reset: its NomCd2_Hab becomes 0 and its date is updated.
        If bolExisteAho = False Then
            Try
                strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd")
                strCdx = "INSERT INTO NomCd2 VALUES (" + PreparaStr(strCveFol) + "," + _
                PreparaStr(lblFol1.Text.Trim) + "," + _
                PreparaStr(lblFol2.Text.Trim) + "," + PreparaStr(txtEmp.Text.Trim) + "," + _
                PreparaStr("1") + "," + PreparaStr(CStr(0)) + "," + PreparaStr(CStr(0)) + "," + _
                PreparaStr(strFechaG) + "," + PreparaStr(lblDesc.Text.Trim) + "," + _
                PreparaStr(strFolNom) + "," + PreparaStr("1" + txtCve.Text) + ")"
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
                strCdx = "UPDATE NomCd2 SET  NomCd2_Hab = " + PreparaStr(CStr(0)) + " ,NomCd2_Fec = " + _
                PreparaStr(strFechaG) + " WHERE NomCd2_Cve = " + PreparaStr(modClave) + _
                " AND NomCd2_Nat = " + PreparaStr("1")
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

    Private Sub Seleccionar_Folio()
        bolError = False
        ' The match is exact on the trimmed two-character series, so "3" without its leading zero
        ' falls to Case Else.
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

    Private Sub Genera_folio()
        Try
            cnnBDNomFolio.ConnectionString = modstrcnnBDNom
            cnnBDNomFolio.Open()
            cmdFolio = New SqlClient.SqlCommand(strIncFolio, cnnBDNomFolio)
            ' The procedure's scalar result becomes the document number. If the call or the
            ' conversion fails, the message is shown and intFolio keeps the preview value that
            ' Leer_Folio set.
            intFolio = CInt(cmdFolio.ExecuteScalar())
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdFolio.Dispose()
            cnnBDNomFolio.Close()
            cnnBDNomFolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Used after every save, delete and cancel, it returns the form to its starting state with
    ''' only the employee code open.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

#End Region

#Region " Borrar "

    Private Sub Proceso_borrar()
        intMensaje = 1
        ' The user is asked first; answering No skips the deletes but still clears the form.
        Respuesta = MessageBox.Show("Desea borrar el ahorro " + modClaveNom + " " + lblDesc.Text.Trim + Chr(13) + _
        "Importe : " + txtImp.Text.Trim + ",  Pago: " + txtImp.Text.Trim + ",  Fecha: " + _
        dtpFec.Value.Date.ToShortDateString + Chr(13) + txtEmp.Text + " " + lblEmp.Text.Trim, "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Respuesta = Windows.Forms.DialogResult.Yes Then
            Try
                ' The header row is deleted first and then every detail row with the same key. If
                ' the first delete throws, the second is skipped and the error is shown.
                strDep = "DELETE NomCxp WHERE NomCxp_Cve = " + PreparaStr(modClaveNom)
                dapDep.DeleteCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                strDatos = strDep
                Actualiza_datos()
                strDep = "DELETE NomCd2 WHERE NomCd2_Cve = " + PreparaStr(modClaveNom)
                dapDep.DeleteCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
                strDatos = strDep
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Ahorro, " + modClaveNom + " " + lblDesc.Text.Trim + ", " + _
                txtImp.Text.Trim + " / " + txtImp.Text.Trim + ", " + dtpFec.Value.Date.ToShortDateString + ", " + _
                txtEmp.Text + " " + lblEmp.Text.Trim
                ' The audit text is cut to its first 200 characters before it is recorded.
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

#End Region

#Region " Leer "

    ''' <summary>
    ''' Runs whatever query strDep holds at the time and only tests whether it returns rows; the
    ''' caller must set strDep first.
    ''' </summary>
    Private Sub Existe_Ahorro()
        Try
            bolExisteDep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNom)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNom)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                bolExisteDep = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose() :        darDep.Close()
            cnnBDNom.Close() :       cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " + PreparaStr(txtEmp.Text.Trim)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        ' The first character of modVecNom picks the name order: "1" gives columns
                        ' 4, 5 and 3, anything else gives 3, 4 and 5 (zero-based).
                        If Mid(modVecNom, 1, 1) = "1" Then
                            lblEmp.Text = darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim + " " + darEmp.GetString(3).Trim
                        Else
                            lblEmp.Text = darEmp.GetString(3).Trim + " " + darEmp.GetString(4).Trim + " " + darEmp.GetString(5).Trim
                        End If
                    Catch ex As Exception
                        lblEmp.Text = ""
                    End Try
                    Try
                        strEmpImg = darEmp.GetString(12).Trim
                        Exhibe_Imagen()
                    Catch ex As Exception
                    End Try
                    ' decSueDia is reset before Leer_Pue, which may set it from the position's
                    ' third column; the block at 851 can then replace it.
                    decSueDia = 0
                    Try
                        lblPue.Text = darEmp.GetString(17).Trim
                        strCvePue = lblPue.Text
                        Leer_Pue()
                    Catch ex As Exception
                        lblPue.Text = ""
                        strCvePue = ""
                    End Try
                    Try
                        lblDep.Text = darEmp.GetString(18).Trim
                        ' Leer_Dep reads strCveDep, so it is assigned before the call. Leer_Dep
                        ' also resets bolExisteDep, the same flag that the delete check uses.
                        strCveDep = lblDep.Text
                        Leer_Dep()
                    Catch ex As Exception
                        lblDep.Text = ""
                    End Try
                    Try
                        decDiasBas = darEmp.GetDecimal(32)
                    Catch ex As Exception
                        decDiasBas = 0
                    End Try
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
                    ' When column 33 holds "1", the employee's own value in column 34 replaces the
                    ' position's. For example, a position rate of 300 and an employee value of 450
                    ' with flag "1" shows 450.00; with any other flag it shows 300.00.
                    Select Case strCmbBas
                        Case "1"
                            decSueDia = decSuePer
                    End Select
                    lblSue.Text = Format(decSueDia, "#,##0.00")
                    Try
                        decSueInt = darEmp.GetDecimal(35)
                    Catch ex As Exception
                        decSueInt = 0
                    End Try
                    lblInt.Text = Format(decSueInt, "#,##0.00")
                    ' The employee counts as found once the row has been read, even if some of its
                    ' columns failed and fell back to blanks or zeros.
                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdEmp.Dispose() :      dapEmp.Dispose()
            If Not darEmp Is Nothing Then darEmp.Close()
            cnnBDNomEmp.Close() :     cnnBDNomEmp.Dispose()
        End Try
    End Sub

#Region " Imágen del empleado "

    Private Sub Exhibe_Imagen()
        Try
            ' The previous photo is hidden and disposed before the new file is loaded. If the load
            ' then fails, the box stays hidden and the failure is ignored.
            If IsNothing(imgImagen) = False Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
            ' The file path is the module's employee folder joined directly to the file name taken
            ' from the employee row.
            imgImagen = Image.FromFile(modPathEmpleados + strEmpImg)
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

#End Region

    Private Sub Leer_Dep()
        Try
            bolExisteDep = False
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " + PreparaStr(strCveDep)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read() Then
                    Try
                        ' The description is taken from the second column; a null or non-string
                        ' value leaves the label blank.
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
            cmdDep.Dispose() :      dapDep.Dispose()
            darDep.Close()
            cnnBDNomDep.Close() :     cnnBDNomDep.Dispose()
        End Try
    End Sub

    Private Sub Leer_Pue()
        bolExistePue = False
        Try
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " + PreparaStr(strCvePue)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read() Then
                    Try
                        lblDesPue.Text = darPue.GetString(1).Trim
                    Catch ex As Exception
                        lblDesPue.Text = ""
                    End Try
                    Try
                        ' The position's third column is read as a decimal and becomes the default
                        ' daily salary shown for the employee.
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
            cmdPue.Dispose() :      dapPue.Dispose()
            darPue.Close()
            cnnBDNomPue.Close() :     cnnBDNomPue.Dispose()
        End Try
    End Sub

    Private Sub Leer_Con()
        Try
            bolExisteCon = False
            cnnBDNomCon.ConnectionString = modstrcnnBDNom
            cnnBDNomCon.Open()
            ' The concept is looked up with NomCon_Cve fixed to '1' and NomCon_Pos equal to the
            ' typed code.
            strCon = "SELECT * FROM NomCon WHERE NomCon_Cve = " + PreparaStr(1) + " AND NomCon_Pos = " + PreparaStr(txtCve.Text)
            cmdCon = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            dapCon.SelectCommand = New SqlClient.SqlCommand(strCon, cnnBDNomCon)
            darCon = cmdCon.ExecuteReader
            If darCon.HasRows Then
                If darCon.Read() Then
                    Try
                        ' Zero-based columns 4, 11 and 10 give the description, the series and the
                        ' type; any that fail become "".
                        lblDesc.Text = darCon.GetString(4).Trim
                    Catch ex As Exception
                        lblDesc.Text = ""
                    End Try
                    Try
                        strFolio1 = darCon.GetString(11).Trim
                    Catch ex As Exception
                        strFolio1 = ""
                    End Try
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
            cmdCon.Dispose() :        dapCon.Dispose()
            darCon.Close()
            cnnBDNomCon.Close() :        cnnBDNomCon.Dispose()
        End Try
    End Sub

    Private Sub Leer_Folio()
        intFolio = 0
        Try
            bolExisteCon = False
            cnnBDNomFol.ConnectionString = modstrcnnBDNom
            cnnBDNomFol.Open()
            ' Reads the single NomFol row whose key is strClaveFol. Each series' last number sits
            ' at the column whose ordinal equals the series number.
            strFol = "SELECT * FROM NomFol WHERE NomFol_Cve = " + PreparaStr(strClaveFol)
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDNomFol)
            darFol = cmdFol.ExecuteReader
            If darFol.HasRows Then
                If darFol.Read() Then
                    Try
                        ' The next number is the stored value plus one. A missing, null or
                        ' non-integer column gives 1, and no row at all leaves 0, which displays
                        ' as "00000000".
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
            cmdFol.Dispose() :        dapFol.Dispose()
            If Not darFol Is Nothing Then darFol.Close()
            cnnBDNomFol.Close() :        cnnBDNomFol.Dispose()
        End Try
    End Sub

    Private Sub Leer_Cxp()
        ' The key is rebuilt from the two labels, so they must already hold the series and the
        ' number.
        strCveCxp = lblFol1.Text.Trim + lblFol2.Text.Trim
        Try
            bolExisteCxp = False
            cnnBDNomCxp.ConnectionString = modstrcnnBDNom
            cnnBDNomCxp.Open()
            strCxp = "SELECT * FROM NomCxp WHERE NomCxp_Cve = " + PreparaStr(strCveCxp)
            cmdCxp = New SqlClient.SqlCommand(strCxp, cnnBDNomCxp)
            dapCxp.SelectCommand = New SqlClient.SqlCommand(strCxp, cnnBDNomCxp)
            darCxp = cmdCxp.ExecuteReader
            If darCxp.HasRows Then
                If darCxp.Read() Then
                    bolExisteCxp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCxp.Dispose() :        dapCxp.Dispose()
            darCxp.Close()
            cnnBDNomCxp.Close() :        cnnBDNomCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Leer_Cxp, this also loads the stored date (column 5), description (column 9) and
    ''' amount (column 4) into the form.
    ''' </summary>
    Private Sub Leer_Cxp2()
        strCveCxp = lblFol1.Text.Trim + lblFol2.Text.Trim
        Try
            bolExisteCxp = False
            cnnBDNomCxp.ConnectionString = modstrcnnBDNom
            cnnBDNomCxp.Open()
            strCxp = "SELECT * FROM NomCxp WHERE NomCxp_Cve = " + PreparaStr(strCveCxp)
            cmdCxp = New SqlClient.SqlCommand(strCxp, cnnBDNomCxp)
            dapCxp.SelectCommand = New SqlClient.SqlCommand(strCxp, cnnBDNomCxp)
            darCxp = cmdCxp.ExecuteReader
            If darCxp.HasRows Then
                If darCxp.Read() Then
                    Try
                        ' The date goes through ToShortDateString and CDate so that only the date
                        ' part is shown; a null or bad date falls back to today.
                        dtpFec.Value = CDate(darCxp.GetDateTime(5).ToShortDateString)
                    Catch ex As Exception
                        dtpFec.Value = CDate(Today.ToShortDateString)
                    End Try
                    Try
                        lblDesc.Text = darCxp.GetString(9)
                    Catch ex As Exception
                        lblDesc.Text = ""
                    End Try
                    Try
                        decImp = darCxp.GetDecimal(4)
                    Catch ex As Exception
                        decImp = 0
                    End Try
                    txtImp.Text = Format(decImp, "#,##0.00")
                    bolExisteCxp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCxp.Dispose() :        dapCxp.Dispose()
            darCxp.Close()
            cnnBDNomCxp.Close() :        cnnBDNomCxp.Dispose()
        End Try
    End Sub

#End Region

#Region " Actualizar base de datos "

    ''' <summary>
    ''' Runs strDatos as a non-query on a freshly opened connection. Errors are rethrown so the
    ''' caller's Catch shows them and skips the steps after it, while Finally still closes the
    ''' connection.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

#End Region

#Region " Validar datos "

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
    ''' Only a negative amount is rejected; zero passes validation.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If decImp < 0 Then
            Beep()
            ErrorProv.SetError(txtImp, "Debe indicar el importe del ahorro")
            txtImp.Focus()
            Return False
        End If
        Return True
    End Function

#End Region

#Region " Preparar string "

    ''' <summary>
    ''' A blank or whitespace-only value becomes the unquoted word NULL. Otherwise single quotes are
    ''' doubled and the trimmed text is wrapped in quotes, for example "ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function

#End Region

#Region " Manejo de mensajes "

    ''' <summary>
    ''' In case 1 the user's answer is stored in Respuesta for the caller to test; case 2 only
    ''' informs.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

#End Region

#End Region

#Region " Verifica autorización de opciones "

    Private Sub Autoriza_opcion()
        ' Mid is one-based, so intAut picks that character of modOpciones. "1" enables
        ' ctrlMenu(intJ) and anything else disables it; the caller sets both indexes first.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

#End Region

#Region " Calcular saldos "

    Private Sub Calcular_Saldos()
        cnnBDNom.ConnectionString = modstrcnnBDNom
        cnnBDNom.Open()
        ' The key comes from the labels, which txtCve_TextChanged fills before this is called from
        ' the search menu.
        strCveFol = lblFol1.Text + lblFol2.Text
        strSum = "SELECT SUM(NomCd2_Deb) FROM NomCd2 WHERE NomCd2_Cve = " + PreparaStr(strCveFol)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            ' SUM over no matching rows returns a database null, and the failed conversion sets
            ' the total to 0.
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0
        End Try
        lblCar.Text = Format(decCar, "#,##0.00")
        strSum = "SELECT SUM(NomCd2_Hab) FROM NomCd2 WHERE NomCd2_Cve = " + PreparaStr(strCveFol)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDNom)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0
        End Try
        lblAbo.Text = Format(decAbo, "#,##0.00")
        ' The balance is credits minus charges, for example NomCd2_Hab totals of 1,500.00 and
        ' NomCd2_Deb totals of 400.00 show a balance of 1,100.00.
        decSaldo = decAbo - decCar
        lblSal.Text = Format(decSaldo, "#,##0.00")
        cnnBDNom.Close()    :      cnnBDNom.Dispose()
    End Sub

#End Region

#End Region

End Class
