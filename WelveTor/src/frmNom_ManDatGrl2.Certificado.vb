' Handles a settings form that records which digital-seal key and certificate files to use, with
' their password and expiry, and shows city, state and country for two city-code boxes. On load it
' fills the form, checks the key password and the expiry date, and fixes three payment combos in
' place. The key password is tested by signing a fixed text with the chosen key, and an empty
' signature counts as failure. Choosing a certificate fills its number and expiry picker through
' lblCer_TextChanged, which is held back while bLoad is still true. Saving warns about a bad
' password or an expired certificate but still writes the parameters and a security log entry.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates

Partial Public Class frmNom_ManDatGrl2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The validations run after the loading calls because they read the path, password and date
    ''' already placed in lblSel, txtPsw and lblCad.
    ''' </summary>
    Private Sub frmNom_ManDatGrl2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Proceso que exhibe el logotipo de la empresa
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Msg_Error()
        Carga_Combos()
        Leer_Parametros()

        If Not Validar_PasswordDeSelloDig() Then
            txtPsw.Focus()
        End If

        If Not Validar_Caducidad() Then
            btnCer.Focus()
        End If

        ' Only the drive is taken from the current directory, e.g. "C:\Apps" gives
        ' "C:\Windows\System32\diCrPKI.dll"; a missing DLL only produces a notice.
        strPath = Mid(CurDir, 1, 2) & "\Windows\System32\diCrPKI.dll"

        If Not File.Exists(strPath) Then
            Beep()
            MessageBox.Show("Registrar Dll para CFDI, en Parámetros" & Chr(13) & _
                            "para poder validar su certificado." & Chr(13) & Chr(13) _
                            , "Aviso..." _
                            , MessageBoxButtons.OK _
                            , MessageBoxIcon.Information _
                            )
        End If

        'Actualización código del SAT
        cmbForPag.SelectedIndex = 20
        ' The three combos get fixed positions and are then disabled, so the user cannot change
        ' them.
        cmbMetPag.SelectedIndex = 0
        cmbUsoCfdi.SelectedIndex = 21

        cmbForPag.Enabled = False
        cmbMetPag.Enabled = False
        cmbUsoCfdi.Enabled = False

        ' From here on a change to lblCer.Text reads the certificate; during load it did not.
        bLoad = False
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        'Se obtiene el indice del boton
        ' Buttons are told apart by their position in the toolbar, so reordering the buttons
        ' changes which case runs.
        Select Case Me.tbaPrincipal.Buttons.IndexOf(e.Button)

            ' Save: a wrong password or an expired certificate only raises a warning, and the
            ' parameters are written regardless before the form closes.
            Case 2
                Try
                    'Botón grabar
                    'Valida los datos antes de Grabar
                    If ValidaCampos() Then

                        If Not Validar_PasswordDeSelloDig() Then
                            Beep()
                            MessageBox.Show("El password del sello seleccionado, es erróneo" & Chr(13) & _
                                    "No podrá facturar...", "Password erróneo...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        If Not Validar_Caducidad() Then
                            Beep()
                            MessageBox.Show("El certificado está vencido." & Chr(13) & _
                                    "Debe solicitar un nuevo certificado al SAT.", "Certificado vencido...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        Grabar_parametros()

                        'Registro de seguridad
                        strMsg = ""
                        Module1.strTipo = "M"
                        Module1.strActividad = "Modificación parámetros" & strMsg
                        ' The activity text is cut to its first 200 characters for the security
                        ' log.
                        Module1.strActividad = Mid(Module1.strActividad, 1, 200).Trim
                        Registra_seguridad()

                        Me.Close()
                    End If
                Catch exc As Exception

                End Try

        End Select

    End Sub

    Private Sub txtCiu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCiu.TextChanged
        ' The lookup fires only when the text length becomes exactly 3, so a shorter code waits
        ' for Down or Enter.
        If Len(txtCiu.Text) = 3 Then
            Exhibe_Ciudad()
        End If
    End Sub

    Private Sub txtCiu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyDown

        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) Then
            Exhibe_Ciudad()
        End If
    End Sub

    Private Sub txtCiuE_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCiuE.TextChanged
        If Len(txtCiuE.Text) = 3 Then
            Exhibe_CiudadE()
        End If
    End Sub

    Private Sub txtCiuE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiuE.KeyDown
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) Then
            Exhibe_CiudadE()
        End If
    End Sub

    Private Sub txtPsw_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw.KeyDown
        'Password del certificado
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) Then


            'Valida el password del sello digital
            If Not Validar_PasswordDeSelloDig() Then
                Beep()
                MessageBox.Show("El password del sello seleccionado, es erróneo" & Chr(13) & _
                                              "No podrá facturar...", "Password erróneo...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPsw.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leer_Ciudad reads the key from modCveCiu and the labels are then filled from modCiu, modEdo
    ''' and modPai, so these shared fields must be set and read in this order.
    ''' </summary>
    Private Sub Exhibe_Ciudad()
        'Se envia la clave de ciudad a la rutina de lectura de ciudad
        modCveCiu = txtCiu.Text.Trim
        Leer_Ciudad()
        lblCiu.Text = modCiu.Trim
        lblEdo.Text = modEdo.Trim
        lblPai.Text = modPai.Trim

        txtCp.Focus()
    End Sub
    ''' <summary>
    ''' Same lookup as Exhibe_Ciudad but for the second address block, reusing the same shared
    ''' fields.
    ''' </summary>
    Private Sub Exhibe_CiudadE()
        'Se envia la clave de ciudad a la rutina de lectura de ciudad
        modCveCiu = txtCiuE.Text.Trim
        Leer_Ciudad()
        lblCiuE.Text = modCiu.Trim
        lblEdoE.Text = modEdo.Trim
        lblPaiE.Text = modPai.Trim

        txtCpE.Focus()
    End Sub

    Private Sub btnSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSel.Click
        'Selecciona la ruta de busqueda
        opfExplorador.InitialDirectory = mPathCer
        opfExplorador.Filter = "key files (*.key)|*.key"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        ' The stream is opened only to confirm the chosen key file can be read, and it is closed
        ' on every path out of this block.
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile
            If stmRuta IsNot Nothing Then

                lblSel.Text = opfExplorador.FileName.Trim
                ' Paths over 100 characters are refused and the label is cleared, so the stored
                ' key path stays within that limit.
                If Len(lblSel.Text.Trim) > 100 Then
                    stmRuta.Close()
                    Beep()
                    MessageBox.Show("La longitud es mayor de 100 caracteres.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lblSel.Text = ""
                    Exit Sub
                End If

                mFeRutSel = lblSel.Text   'Sello seleccionado

                stmRuta.Close()

                'Valida el password del sello digital
                If Not Validar_PasswordDeSelloDig() Then
                    txtPsw.Focus()
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' The password is passed as a StringBuilder, and the validity test is whether Cifrar returns
    ''' any text at all: an empty result marks the password as wrong.
    ''' </summary>
    Private Function Validar_PasswordDeSelloDig() As Boolean
        'Valida el password del sello digital
        mFeRutSel = lblSel.Text.Trim    'Ruta del sello seleccionado
        mFeSelPsw = txtPsw.Text.Trim    'Password del sello seleccionado

        ' The text signed is fixed, so the check depends only on the key file and the password,
        ' not on any real invoice data.
        strCadOri = "||2.0|A|1|2009-08-16T16:30:00|1|2009|ingreso|Una sola exhibición|350.00|5.25|397.25|ISP900909Q88|Industrias del Sur Poniente, S.A. de C.V.|Alvaro Obregón|37|3|Col. Roma Norte|México|Cuauhtémoc|Distrito Federal|México|06700|Pino Suarez|23|Centro|Monterrey|Monterrey|Nuevo Léon|México|95460|CAUR390312S87|Rosa María Calderón Uriegas|Topochico|52|Jardines del Valle|Monterrey|Monterrey|Nuevo León|México|95465|10|Caja|Vasos decorados|20.00|200|1|pieza|Charola metálica|150.00|150|IVA|15.00|52.50||"

        mFeSelDig = WelveTor.CFD.CryptoCFD.Cifrar(mFeRutSel, New System.Text.StringBuilder(mFeSelPsw), strCadOri)

        If Len(mFeSelDig) = 0 Then
            Beep()
            ErrorProv.SetError(txtPsw, "El password del sello seleccionado, es erróneo")
            Return False
        Else
            ErrorProv.SetError(txtPsw, "")
            Return True
        End If

    End Function

    Private Function Validar_Caducidad() As Boolean

        lblCad.Text = lblCad.Text.Trim
        ' lblCad is read by position as yyyy-mm-dd: characters 1-4 are the year, 6-7 the month and
        ' 9 onward the day.
        datFecCad = DateSerial(Mid(lblCad.Text, 1, 4), Mid(lblCad.Text, 6, 2), Mid(lblCad.Text, 9, 3))   'Fecha caducidad
        ' Only a date strictly before today counts as expired, so a certificate whose last day is
        ' today still passes.
        If datFecCad < Today.Date Then
            Beep()
            ErrorProv.SetError(lblCad, "Certificado Vencido")
            Return False
        Else
            ErrorProv.SetError(lblCad, "")
            Return True
        End If
    End Function

    Private Sub btnCer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCer.Click
        'Busca el certificado *.cer
        opfExplorador.InitialDirectory = mPathCer
        opfExplorador.Filter = "cer files (*.cer)|*.cer"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile
            If stmRuta IsNot Nothing Then

                ' Setting this text fires lblCer_TextChanged, so the certificate is read before
                ' the length check below. A file that is not a certificate is refused.
                Try
                    lblCer.Text = opfExplorador.FileName.Trim
                Catch ex As Exception
                    stmRuta.Close()
                    Beep()
                    MessageBox.Show(ex.Message, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    lblCer.Text = ""
                    Exit Sub
                End Try
                ' This length check runs after the certificate has already been parsed by the
                ' TextChanged handler.
                If Len(lblCer.Text.Trim) > 100 Then
                    stmRuta.Close()
                    Beep()
                    MessageBox.Show("La longitud es mayor de 100 caracteres.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lblCer.Text = ""
                    Exit Sub
                End If

                stmRuta.Close()

                'Valida la caducidad del certificado
                If Not Validar_Caducidad() Then
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub lblCer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCer.TextChanged

        If Not bLoad Then
            Calcular_certificado()
        End If

    End Sub

    ''' <summary>
    ''' Called only from lblCer_TextChanged once loading is over; exceptions from reading the file
    ''' reach the caller, which is how btnCer_Click refuses a file that is not a certificate.
    ''' </summary>
    Private Sub Calcular_certificado()

        'Calcula número de certificado
        If Len(lblCer.Text.Trim) > 0 Then
            ErrorProv.SetError(lblCer, "")

            Dim cert = X509Certificate.CreateFromCertFile(lblCer.Text.Trim)
            Dim strHex As String = cert.GetSerialNumberString
            Dim str As String = ""
            Dim strDec As String = ""

            ' Each pair of hex digits of the serial number becomes one character, e.g. "3031"
            ' gives "30" hex = "0" and "31" hex = "1", so "01".
            Do While strHex.Length > 0

                Dim mstring As String = strHex.Substring(0, 2)

                str = Convert.ToChar(Convert.ToUInt32(mstring, 16)).ToString
                strDec &= str
                strHex = strHex.Substring(2, strHex.Length - 2)
            Loop

            txtNumCer.Text = strDec

            strHex = cert.GetExpirationDateString
            ' The expiry string from the certificate is converted with CDate, so its parsing
            ' follows the current culture.
            dtpFec.Value = CDate(strHex.Trim)
        Else

            ' An empty certificate path flags lblCer and leaves txtNumCer and dtpFec unchanged.
            Beep()
            ErrorProv.SetError(lblCer, "Debe seleccionar un certificado")

        End If

    End Sub

End Class
