Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Alta, cambio y baja de cuentas del catálogo contable (CntCat en BDCnt). La clave son hasta cuatro
''' segmentos de 4 dígitos separados por un espacio ("1105 0001 0020 0003"), como la leen
''' frmNom_AltaTabAplCon y frmNom_AltaBancos; una subcuenta sólo se da de alta bajo una cuenta existente.
''' </summary>
Public Class frmNom_AltaCtaContab
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCtaContab As String = ""
    Dim bolExisteCnt As Boolean
    Dim bolError As Boolean

    ''' <summary>
    ''' Builds the designer controls first, so the Load handler and the key handlers below can reach
    ''' the text boxes, labels and toolbar.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmNom_AltaCtaContab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Starts the form in key-entry mode: the segment boxes are enabled, the description is
        ' disabled and the save, cancel and delete buttons are off.
        Proceso_cancelar()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Try
            ' The button's position in the toolbar picks the action. Positions 4, 6 and 8 are the
            ' same ones HabilitarCampos turns on and off, so reordering the buttons means changing
            ' both places.
            Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
                Case 2
                    Consulta_catalogo()
                Case 4
                    Proceso_grabar()
                Case 6
                    Proceso_cancelar()
                Case 8
                    Proceso_borrar()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mniConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConCatCta.Click
        Consulta_catalogo()
    End Sub

    Private Sub Consulta_catalogo()
        Dim frmCat As New frmNom_CatCtaDesMay
        frmCat.ShowDialog()
        ' An empty modClaveCnt means no account was picked in the catalog dialog, so the form
        ' keeps what was already typed.
        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            Proceso_cancelar()
            ' The cut points 1, 6, 11 and 16 follow the layout of four digits plus one space per
            ' segment. For a two-segment key such as "1105 0001", Mid returns "" for the third and
            ' fourth segments, so those boxes stay empty.
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)
            Proceso_cuenta()
        End If
    End Sub

    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown, txtCc2.KeyDown, txtCc3.KeyDown, txtCc4.KeyDown
        ' Enter en cualquier segmento toma la cuenta hasta el último segmento capturado.
        If e.KeyCode = Keys.Enter Then Proceso_cuenta()
    End Sub

    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress, txtCc2.KeyPress, txtCc3.KeyPress, txtCc4.KeyPress
        ' Enter is also swallowed here, so the key never reaches the text box. Only the KeyDown
        ' handler acts on it.
        If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Or e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        If e.KeyCode = Keys.Escape Then Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Rellena con ceros cada segmento capturado y los une con un espacio, p. ej. "1105", "1" da
    ''' "1105 0001". Regresa "" si falta el primero o hay un segmento vacío entre dos capturados.
    ''' </summary>
    Private Function Arma_Cuenta() As String
        Dim txtSeg() As TextBox = {txtCc1, txtCc2, txtCc3, txtCc4}
        Dim strCuenta As String = ""
        Dim bolHueco As Boolean = False
        For Each txtCc As TextBox In txtSeg
            If txtCc.Text.Trim = "" Then
                ' A blank segment is allowed only after the last filled one. "1105", "", "0020"
                ' returns "", and so does a blank first segment.
                bolHueco = True
            ElseIf bolHueco Then
                Return ""
            Else
                ' Left-pads with zeros, so "1" becomes "0001". The padded value is written back
                ' into the box, so the user sees the normalized key.
                txtCc.Text = StrDup(4 - Len(txtCc.Text.Trim), "0") & txtCc.Text.Trim
                strCuenta = strCuenta & IIf(strCuenta = "", "", " ") & txtCc.Text
            End If
        Next
        Return strCuenta
    End Function

    Private Sub Proceso_cuenta()
        strCtaContab = Arma_Cuenta()
        If strCtaContab = "" Then
            Beep()
            ErrorProv.SetError(txtCc4, "Cuenta incompleta")
            txtCc1.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtCc4, "")
        ' Cada nivel superior debe existir: "1105 0001" requiere "1105".
        Dim lblNivel() As Label = {lblMayor, lblSub1, lblSub2}
        Dim intNivel As Integer
        ' Each parent level adds five characters to the key. For "1105 0001 0020" (14 characters),
        ' (14 - 4) \ 5 - 1 = 1, so "1105" and "1105 0001" are checked. A single-segment key gives
        ' -1, and the loop does not run.
        For intNivel = 0 To (Len(strCtaContab) - 4) \ 5 - 1
            lblNivel(intNivel).Text = Leer_Nombre(Mid(strCtaContab, 1, 4 + 5 * intNivel))
            ' bolExisteCnt here was set by the Leer_Nombre call just above, for this parent level
            ' only.
            If Not bolExisteCnt Then
                MessageBox.Show("No existe la cuenta de nivel superior " & Mid(strCtaContab, 1, 4 + 5 * intNivel), "Cuenta contable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Proceso_cancelar()
                Exit Sub
            End If
        Next
        ' This must be the last Leer_Nombre call. It leaves bolExisteCnt describing the full key,
        ' and Proceso_grabar and HabilitarCampos both rely on that value.
        txtDesc.Text = Leer_Nombre(strCtaContab)
        HabilitarCampos(True)
        txtDesc.Focus()
    End Sub

    ''' <summary>
    ''' Nombre de la cuenta (columna 1 de CntCat, como la leen los demás formularios). Deja
    ''' bolExisteCnt en True sólo si la cuenta existe.
    ''' </summary>
    Private Function Leer_Nombre(ByVal strCuenta As String) As String
        Leer_Nombre = ""
        ' Reset before the query, so a failed read or a missing row both leave the account marked
        ' as not existing.
        bolExisteCnt = False
        Try
            ' Every method here reuses cnnBDCnt and sets its ConnectionString before opening it.
            ' That only works while the connection is closed, which is why each Finally closes it.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdCuenta = New SqlCommand("SELECT * FROM CntCat WHERE CntCat_Clave = @Cve", cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Cve", strCuenta)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.Read Then
                bolExisteCnt = True
                ' Column 1 is read by position, so the name stays "" when the stored value is
                ' NULL.
                If Not darCuenta.IsDBNull(1) Then Leer_Nombre = darCuenta.GetString(1).Trim
            End If
            darCuenta.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCuenta.Dispose()
            cnnBDCnt.Close()
        End Try
    End Function

    Private Sub HabilitarCampos(ByVal bolValor As Boolean)
        txtCc1.Enabled = Not bolValor
        txtCc2.Enabled = Not bolValor
        txtCc3.Enabled = Not bolValor
        txtCc4.Enabled = Not bolValor
        txtDesc.Enabled = bolValor
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(6).Enabled = bolValor
        ' Delete is offered only for an account that already exists. Save and cancel are offered
        ' for new and existing accounts alike.
        tbaPrincipal.Buttons(8).Enabled = bolValor And bolExisteCnt
    End Sub

    Private Sub Proceso_cancelar()
        bolExisteCnt = False
        strCtaContab = ""
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        txtDesc.Text = ""
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        ErrorProv.SetError(txtDesc, "")
        ErrorProv.SetError(txtCc4, "")
        HabilitarCampos(False)
        txtCc1.Focus()
    End Sub

    Private Sub Proceso_grabar()
        ' Rejects a blank description and one that starts with a space. Trim is applied only when
        ' the value is written, not to this check.
        If txtDesc.Text.Trim = "" Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, "Este campo requiere información")
            txtDesc.Focus()
            Exit Sub
        End If
        ' The choice between UPDATE and INSERT rests on bolExisteCnt as left by the last lookup of
        ' the full key in Proceso_cuenta.
        If bolExisteCnt Then
            Actualiza_datos("UPDATE CntCat SET CntCat_Nom = @Nom WHERE CntCat_Clave = @Cve")
            ' strTipo and strActividad are set before Registra_seguridad is called. The letters
            ' "M", "A" and "B" mark modify, add and delete.
            strTipo = "M"
            strActividad = "Modificación: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text.Trim
        Else
            Actualiza_datos("INSERT INTO CntCat (CntCat_Clave, CntCat_Nom) VALUES (@Cve, @Nom)")
            strTipo = "A"
            strActividad = "Alta: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text.Trim
        End If
        If Not bolError Then
            Registra_seguridad()
            Beep()
        End If
        ' The form goes back to key entry whether or not the write succeeded.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        ' No se borra una cuenta con subcuentas ni una que use la tabla de aplicación contable.
        If Cuenta_Usada() Then
            MessageBox.Show("No se permite la baja de la cuenta" & vbCr & strCtaContab & "  " & txtDesc.Text.Trim & vbCr & _
                            "Tiene subcuentas o está en la tabla de aplicación contable.", "Baja no permitida...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
            Actualiza_datos("DELETE FROM CntCat WHERE CntCat_Clave = @Cve")
            If Not bolError Then
                strTipo = "B"
                strActividad = "Baja: Cuenta contable, " & strCtaContab & ", " & txtDesc.Text.Trim
                Registra_seguridad()
                Beep()
            End If
        End If
        Proceso_cancelar()
    End Sub

    Private Function Cuenta_Usada() As Boolean
        Dim cnnBDNom As New SqlConnection
        ' The result starts as True and stays True when a subaccount is found or when an exception
        ' occurs.
        Cuenta_Usada = True
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Compares the first @Lon characters of each key with the account. For "1105",
            ' LEFT(...,4) = "1105" with a longer length matches "1105 0001", but not "1105"
            ' itself.
            cmdCuenta = New SqlCommand("SELECT COUNT(*) FROM CntCat WHERE LEFT(CntCat_Clave, @Lon) = @Cve AND LEN(CntCat_Clave) > @Lon", cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Cve", strCtaContab)
            cmdCuenta.Parameters.AddWithValue("@Lon", Len(strCtaContab))
            If CInt(cmdCuenta.ExecuteScalar()) > 0 Then Exit Function
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' The second check runs on a separate connection to the payroll database, looking at
            ' NomTac, which holds the accounting application table.
            cmdCuenta = New SqlCommand("SELECT COUNT(*) FROM NomTac WHERE NomTac_Cnt = @Cve", cnnBDNom)
            cmdCuenta.Parameters.AddWithValue("@Cve", strCtaContab)
            Cuenta_Usada = CInt(cmdCuenta.ExecuteScalar()) > 0
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            cmdCuenta.Dispose()
            cnnBDCnt.Close()
            ' Both connections are closed here even when the function exits early or never opens
            ' cnnBDNom.
            cnnBDNom.Close()
        End Try
    End Function

    Private Sub Actualiza_datos(ByVal strDatos As String)
        bolError = False
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdCuenta = New SqlCommand(strDatos, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Cve", strCtaContab)
            cmdCuenta.Parameters.AddWithValue("@Nom", txtDesc.Text.Trim)
            cmdCuenta.ExecuteNonQuery()
        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCuenta.Dispose()
            cnnBDCnt.Close()
        End Try
    End Sub

End Class
