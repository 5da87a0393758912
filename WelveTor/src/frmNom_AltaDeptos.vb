' Maintains the department catalogue table NomDep: the user types or picks a department key, the
' form looks it up, and the toolbar then saves it, deletes it or clears the form. Leer_Depto,
' Leer_CenCos and Existe_Depto each open a connection, run one parameterized query, set a Boolean
' flag and close the connection. Proceso_grabar and Proceso_borrar put SQL text in strDatos and
' hand it to Actualiza_datos, which binds the current key, description and cost center. The flag
' bolExisteDep, set by the key lookup, decides between UPDATE and INSERT, so the key must be
' looked up before saving. Each write that succeeds is followed by an audit call tagged A, M or B,
' and every action ends by clearing and locking the form.
Option Explicit On

Imports System.Data.SqlClient

Public Class frmNom_AltaDeptos
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is closed and disposed at the end of every use, so each routine sets
    ''' ConnectionString again before calling Open.
    ''' </summary>
    Dim cnnBDNom, cnnBDNomCec As New SqlConnection
    Dim cnnBDCnt, cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim dapCec As New SqlDataAdapter
    Dim cmdCec As New SqlCommand
    Dim darCec As SqlDataReader
    Dim dasCec As New DataSet
    Dim strCec As String
    Dim dapDep As New SqlDataAdapter
    Dim cmdDep As New SqlCommand
    Dim darDep As SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String
    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String
    Dim cmdNomCta As New SqlCommand
    ''' <summary>
    ''' SQL text that Actualiza_datos runs; it is filled just before each call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 1
    Dim ctrlMenu(1) As MenuItem
    ''' <summary>
    ''' Set by Leer_Depto when the key exists in NomDep, and by Existe_Depto when its query in
    ''' strDep returns any row; Proceso_grabar reads it to choose UPDATE or INSERT.
    ''' </summary>
    Dim bolExisteDep As Boolean
    Dim bolExisteCec As Boolean
    Dim intMensaje As Integer
    ''' <summary>
    ''' Holds the button chosen in Exhibe_mensaje; it is compared with MsgBoxResult.Yes, which has
    ''' the same value (6) as DialogResult.Yes.
    ''' </summary>
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strCenCto As String
    Dim MsgErr(10) As String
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
    Dim staCnx As String
    Dim strDescX As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmNom_AltaDeptos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' clase_ExhibeLogo must run first so that clase_imgLogo has an image to return.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' modClaveDep is shared with the consult dialog; clearing it keeps a key picked during an
        ' earlier visit from being reused.
        modClaveDep = ""
        strDep = ""
        Msg_Error()
        Inicializar_camposTxt()
        ' Description, cost center and the toolbar actions stay locked until a department key has
        ' been looked up.
        ActivarInactivar_campos(False)
        Me.txtCve.Focus()
    End Sub


    Private Sub frmNom_AltaDeptos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCve.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Dispatches on the button's position in the toolbar; these are the same indexes that
        ' ActivarInactivar_campos enables and disables.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Consultar departamentos
                Try
                    Dim frmCat As New frmNom_ConsultarDeptos
                    frmCat.ShowDialog()
                    ' The dialog leaves modClaveDep empty when nothing was picked; otherwise the
                    ' picked key is loaded and looked up.
                    If modClaveDep = "" Then
                        txtCve.Focus()
                    Else
                        txtCve.Text = modClaveDep
                        Proceso_claveDep()
                        Me.txtDesc.Focus()
                    End If
                Catch Excep As Exception
                End Try

            Case 8 'Grabar
                Try
                    Proceso_grabar()
                Catch Excep As Exception
                End Try

            Case 10 'Cancelar
                Try
                    Proceso_cancelar()
                Catch Excep As Exception
                End Try

            Case 12 ' Borrar el departamento
                ' Existe_Depto runs whatever query is in strDep, so here it checks the employee
                ' view rather than NomDep: any employee with this department blocks the delete.
                strDep = "SELECT * FROM vwEmp WHERE aDep = @Cve"
                Existe_Depto()
                If bolExisteDep Then
                    MessageBox.Show("No se permite la baja de este departamento" & vbCr & _
                                    txtCve.Text & "  " & txtDesc.Text.Trim & vbCr & _
                                    "Está asignado a un empleado. ", _
                                    "Baja no permitida...", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                Else
                    Try
                        Proceso_borrar()
                    Catch Excep As Exception
                    End Try
                End If
                ' The form is reset whether the delete ran, was refused or failed.
                txtCve.Enabled = True
                Proceso_cancelar()
                Me.txtCve.Focus()
        End Select
    End Sub


    Private Sub txtCve_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        ' Once the key fills the box it is zero-padded to three digits, looked up, and then locked
        ' so the key can't change while the record is being edited.
        If Len(txtCve.Text) = txtCve.MaxLength Then
            txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            Proceso_claveDep()
            txtCve.Enabled = False
            txtCc.Enabled = True
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text) = 0 Then
                txtCve.Focus()
            Else
                ' Padding a short key, for example "7" to "007", changes Text; if that brings the
                ' length to MaxLength, TextChanged then runs the lookup.
                txtCve.Text = StrDup(3 - Len(txtCve.Text), "0") & txtCve.Text
            End If
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed here because KeyDown already handles navigation;
        ' after that only digits and control keys such as Backspace reach the box.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up arrow or Escape in the description discards the edit and returns to the key box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtCc.Focus()
        End If
    End Sub


    Private Sub txtCc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged
        ' A full-length cost center is checked against NomCec at once; strCenCto is set only when
        ' the lookup succeeds.
        If Len(txtCc.Text) = txtCc.MaxLength Then
            Leer_CenCos()
            If bolExisteCec = False Then
                Beep()
                ErrorProv.SetError(Me.txtCc, "No existe el centro de costo")
                strCenCto = ""
                Me.txtCc.Focus()
            Else
                ErrorProv.SetError(Me.txtCc, "")
                strCenCto = txtCc.Text.Trim
            End If
            txtDesc.Focus()
        End If
    End Sub

    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc.Text) = 0 Then
                txtCc.Focus()
            Else
                ' Same zero-padding as the department key, for example "5" to "005".
                txtCc.Text = StrDup(3 - Len(txtCc.Text), "0") & txtCc.Text
            End If
        End If
    End Sub

    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub


    Private Sub cmnuConCatCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCen.Click
        Dim frmNom_ConsultarCenCostos As New frmNom_ConsultarCenCosto
        frmNom_ConsultarCenCostos.ShowDialog()
        ' An empty modClaveCec means the dialog closed without a choice; otherwise setting the
        ' text lets TextChanged validate the cost center.
        If modClaveCec = "" Then
            txtCc.Focus()
        Else
            txtCc.Text = modClaveCec
            txtDesc.Focus()
        End If
    End Sub

    Private Sub mnuAltCenCos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCenCos.Click
        Dim registraCenCos As New frmNom_AltaCenCosto
        registraCenCos.ShowDialog()
    End Sub

    Private Sub mnuConDep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDep.Click
        Dim frmCat As New frmNom_ConsultarDeptos
        frmCat.ShowDialog()
        If modClaveDep = "" Then
            txtCve.Focus()
        Else
            ' No explicit lookup here; TextChanged runs Proceso_claveDep when the key fills the
            ' box.
            txtCve.Text = modClaveDep
            Me.txtDesc.Focus()
        End If
    End Sub

    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""
        txtDesc.Text = ""
        txtCc.Text = ""
        lblCec.Text = ""

        strDesc = ""
        strCtaContab = ""
        strCenCto = ""
        ' Only the key and description error marks are cleared here; the cost center mark is reset
        ' by the next cost center check.
        ErrorProv.SetError(Me.txtCve, "")
        ErrorProv.SetError(Me.txtDesc, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        txtCc.Enabled = bolValor
        ' Buttons 8, 10 and 12 are Save, Cancel and Delete in the toolbar handler; the key box is
        ' enabled separately by its callers.
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
    End Sub

    Private Sub Proceso_claveDep()
        ActivarInactivar_campos(True)
        ' Unlocks the fields before reading, so an unknown key opens the form blank and ready for
        ' a new department.
        Leer_Depto()
        Me.txtDesc.Focus()
    End Sub

    Private Sub Leer_Depto()
        Try
            bolExisteDep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Columns are read by position (1 is the description, 2 is the cost center), so this
            ' depends on the column order of NomDep.
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlCommand(strDep, cnnBDNom)
            cmdDep.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            dapDep.SelectCommand() = New SqlCommand(strDep, cnnBDNom)
            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        ' A NULL description makes GetString throw; the text box then keeps its
                        ' current content.
                        txtDesc.Text = darDep.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        strCenCto = darDep.GetString(2).Trim
                    Catch ex As Exception
                        strCenCto = ""
                    End Try
                    ' Setting the cost center text raises txtCc_TextChanged, which validates it
                    ' and fills lblCec when it is full length.
                    txtCc.Text = strCenCto
                    bolExisteDep = True
                End If
            End If
            ' Exit Sub inside Try still runs the Finally block, so the reader and connection are
            ' closed on every path.
            Exit Sub
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            If darDep IsNot Nothing Then darDep.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Leer_CenCos()
        Try
            bolExisteCec = False
            cnnBDNomCec.ConnectionString = modstrcnnBDNom
            cnnBDNomCec.Open()
            strCec = "SELECT * FROM NomCec WHERE NomCec_Clave = @Cec"
            cmdCec = New SqlCommand(strCec, cnnBDNomCec)
            ' A blank cost center becomes DBNull, and "= NULL" matches no row, so an empty box
            ' always leaves bolExisteCec False.
            cmdCec.Parameters.AddWithValue("@Cec", ValorParam(Me.txtCc.Text))
            dapCec.SelectCommand() = New SqlCommand(strCec, cnnBDNomCec)
            darCec = cmdCec.ExecuteReader()
            If darCec.HasRows Then
                If darCec.Read Then
                    Try
                        lblCec.Text = darCec.GetString(1).Trim
                    Catch ex As Exception
                        lblCec.Text = ""
                    End Try
                    bolExisteCec = True
                End If
            End If
            Exit Sub
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        Finally
            cmdCec.Dispose()
            dapCec.Dispose()
            If darCec IsNot Nothing Then darCec.Close()
            cnnBDNomCec.Close()
            cnnBDNomCec.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' The cost center is checked first and queries the database again, so a key typed but
        ' never confirmed is still validated before saving.
        If ValidaCec() = False Then
            Me.txtCc.Focus()
            Exit Sub
        End If
        If ValidaDesc() = False Then
            Me.txtDesc.Focus()
            Exit Sub
        End If
        Try
            If bolExisteDep Then

                'Instrucción SQL de modificación
                strDep = "UPDATE NomDep SET " & _
                        "NomDep_Des = @Des ," & _
                        "NomDep_Cec = @Cec" & _
                        " WHERE NomDep_Cve = @Cve"
                dapDep.UpdateCommand() = New SqlCommand(strDep, cnnBDNom)

                strDatos = strDep
                ' Actualiza_datos rethrows its errors, and the Catch below shows them. The audit
                ' call below therefore runs only when the write succeeded.
                Actualiza_datos()
                strTipo = "M"
                strActividad = "Modificación: Depto, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            Else
                ' The flag is set before the insert so that the form treats the key as existing
                ' from this point on.
                bolExisteDep = True

                'Instrucción SQL de captura
                strDep = "INSERT INTO NomDep VALUES (" & _
                            "@Cve" & "," & _
                            "@Des" & "," & _
                            "@Cec" & _
                            ")"
                dapDep.InsertCommand() = New SqlCommand(strDep, cnnBDNom)

                strDatos = strDep
                Actualiza_datos()
                strTipo = "A"
                strActividad = "Alta: Depto, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDep.Dispose()
        End Try
        ' The form is cleared even after an error, so a failed save has to be retyped.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub


    Private Sub Proceso_borrar()
        intMensaje = 1
        Exhibe_mensaje()
        ' Only an explicit Yes deletes; No leaves the row and just resets the form.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                strDep = "DELETE NomDep" & _
                        " WHERE NomDep_Cve = @Cve"
                dapDep.DeleteCommand() = New SqlCommand(strDep, cnnBDNom)

                strDatos = strDep
                Actualiza_datos()
                strTipo = "B"
                strActividad = "Baja: Depto, " & txtCve.Text & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            Catch exc As Exception
                MessageBox.Show(exc.Message)
            Finally
                dapDep.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub

    Private Sub Existe_Depto()
        Try
            bolExisteDep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDep = New SqlCommand(strDep, cnnBDNom)
            cmdDep.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            dapDep.SelectCommand() = New SqlCommand(strDep, cnnBDNom)
            darDep = cmdDep.ExecuteReader()

            If darDep.HasRows Then
                bolExisteDep = True
            End If
            Exit Sub
        Catch exc As Exception
            MessageBox.Show(exc.Message)
            ' A failed check counts as "exists", so a database error refuses the delete rather
            ' than allowing it.
            bolExisteDep = True
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            If darDep IsNot Nothing Then darDep.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            ' All three parameters are bound for every statement; DELETE uses only @Cve, and
            ' unused parameters are ignored by SQL Server.
            cmdDatos.Parameters.AddWithValue("@Cve", ValorParam(txtCve.Text))
            cmdDatos.Parameters.AddWithValue("@Des", ValorParam(txtDesc.Text))
            cmdDatos.Parameters.AddWithValue("@Cec", ValorParam(strCenCto))
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Msg_Error()
        ' Texts for ErrorProv messages; ValidaDesc uses entry 0.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Solo números"
        MsgErr(3) = "Solo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Function ValidaDesc() As Boolean
        ' Rejects an empty description and one that starts with a space, for example " Ventas".
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(Me.txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(Me.txtDesc, "")
            Return True
        End If
    End Function

    Private Function ValidaCec() As Boolean
        ' Uses Leer_CenCos on the current box text; a database error there also leaves
        ' bolExisteCec False, so the save stops.
        Leer_CenCos()
        If bolExisteCec = False Then
            Beep()
            ErrorProv.SetError(Me.txtCc, "No existe el centro de costo")
            strCenCto = ""
            Me.txtCc.Focus()
            Return False
        Else
            ErrorProv.SetError(Me.txtCc, "")
            Return True
        End If
    End Function

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Blank input becomes the literal NULL; otherwise quotes are doubled and the value is
        ' trimmed and quoted, for example O'Hara becomes 'O''Hara'.
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" + strValor.Trim + "'"
        End If
    End Function

    Private Function ValorParam(ByVal strValor As String) As Object
        ' Blank or whitespace text is sent as a database NULL, and other text is trimmed, so "  12
        ' " binds as "12".
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    Private Sub Exhibe_mensaje()
        ' intMensaje picks the dialog; only case 1 stores an answer in Respuesta.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Autoriza_opcion()
        ' Enables menu item intJ when the character at position intAut of modOpciones is "1"; any
        ' other character, or a position past the end, disables it.
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

End Class
