Option Strict Off
Option Explicit On

Imports System.Data.SqlClient

Partial Public Class frmNom_AltaBancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set False at the start of Actualiza_datos and True only after its statement runs without an
    ''' exception. Proceso_grabar and Proceso_borrar check it and skip the audit record and the beep
    ''' when the write did not go through.
    ''' </summary>
    Private bolDatosGrabados As Boolean


    '*************************************************************************
    '*                 VALIDA SI EXISTE EL BANCO                      *
    '*- - - - - - - - - - - - - - - - - - - - - - - -- - - - - - - - - - - - -*
    '*************************************************************************

    Private Sub Leer_Banco()
        Try
            ' Reset first so it stays False on every path except a row that was read to the end of
            ' the field list. Proceso_grabar uses it to choose UPDATE or INSERT.
            bolExisteBan = False
            ' The Finally blocks here and in Actualiza_datos close and dispose cnnBDNom, so the
            ' connection string is assigned again before each Open.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            ' Selects every column of NomBan for the number typed in txtBan. The fields below are
            ' read by column ordinal, so the table's column order must match these ordinals and
            ' the VALUES order of the INSERT in Proceso_grabar.
            strBan = "SELECT * FROM NomBan " &
                     "WHERE NomBan_Num = " & PreparaStr(txtBan.Text)
            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDNom)
            ' dapBan only holds this command; the row itself is read through cmdBan's reader.
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDNom)
            darBan = cmdBan.ExecuteReader      'Generador de registros
            ' When no row matches, only cmbTipBan is reset to index 0, and the other controls keep
            ' whatever they already show.
            If darBan.HasRows = True Then   'SI EXISTE EL REGISTRO EN LA TABLA
                If darBan.Read Then
                    'Proceso los datos 
                    Try
                        ' Each column is read inside its own Try because GetString or GetInt32
                        ' throws on a NULL value or a type mismatch. That lets one bad column fall
                        ' back to a default without abandoning the rest of the row.
                        txtNom.Text = darBan.GetString(1).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtSuc.Text = darBan.GetString(2).Trim
                    Catch ex As Exception
                        txtSuc.Text = ""
                    End Try
                    Try
                        txtNumSuc.Text = darBan.GetString(14).Trim
                    Catch ex As Exception
                        txtNumSuc.Text = ""
                    End Try
                    Try
                        txtNumCli.Text = darBan.GetString(13).Trim
                    Catch ex As Exception
                        txtNumCli.Text = ""
                    End Try
                    Try
                        txtCtaBan.Text = darBan.GetString(3).Trim
                    Catch ex As Exception
                        txtCtaBan.Text = ""
                    End Try
                    Try
                        ' Column 11 is an integer and is shown as text in the numeric up-down
                        ' control.
                        nudMaxMov.Text = darBan.GetInt32(11).ToString
                    Catch ex As Exception
                        nudMaxMov.Text = ""
                    End Try
                    Try
                        txtForChe.Text = darBan.GetString(10).Trim
                        ' modForCheque is updated only when the read succeeds. On failure the text
                        ' box shows "000" but modForCheque keeps its previous value.
                        modForCheque = txtForChe.Text
                    Catch ex As Exception
                        txtForChe.Text = "000"
                    End Try
                    Try
                        ' intDig is the number of folio digits to display; a stored 0 falls back
                        ' to intFolio. The text is padded to two characters, e.g. 5 becomes "05".
                        txtDig.Text = darBan.GetInt32(8).ToString
                        intDig = Val(txtDig.Text())
                        If intDig = 0 Then
                            intDig = intFolio
                        End If
                        'Acomodamos el Folio 
                        txtDig.Text = StrDup(2 - Len(txtDig.Text.Trim()), "0") & txtDig.Text.Trim()
                    Catch ex As Exception
                        txtDig.Text = intFolio.ToString
                    End Try

                    Try
                        ' The folio is left-padded to intFolio characters, and lblFolio shows its
                        ' rightmost intDig characters. For example, intFolio 6, folio 123 and
                        ' intDig 4 give "000123" and "0123".
                        txtFol.Text = darBan.GetInt32(5).ToString
                        'Acomodamos el Folio 
                        txtFol.Text = StrDup(intFolio - Len(txtFol.Text.Trim()), "0") & txtFol.Text.Trim()

                        lblFolio.Text = Strings.Right(txtFol.Text.Trim(), intDig)
                    Catch ex As Exception
                        txtFol.Text = "0"
                    End Try

                    Try
                        strMon = darBan.GetString(6).Trim
                    Catch ex As Exception
                        strMon = "0"
                    End Try
                    ' A stored "0", or a NULL that fell back to "0", selects rad1; any other value
                    ' selects rad2. Toolbar button 20 is enabled only with rad2.
                    If strMon = "0" Then
                        rad1.Checked = True
                        rad2.Checked = False
                    Else
                        rad1.Checked = False
                        rad2.Checked = True
                    End If
                    If rad2.Checked Then
                        tbaPrincipal.Buttons(20).Enabled = True
                    Else
                        tbaPrincipal.Buttons(20).Enabled = False
                    End If

                    Try
                        ' The account string is split into txtCc1..txtCc4 by Exhibe_CtaContab,
                        ' which runs even when the column was NULL so that the four boxes are
                        ' cleared.
                        strCtaContab = darBan.GetString(4).Trim
                    Catch ex As Exception
                        strCtaContab = ""
                    End Try
                    Exhibe_CtaContab()
                    ' The complement account is read and shown only when rad2 is selected;
                    ' otherwise strCtaComp is emptied.
                    If rad2.Checked Then

                        Try
                            strCtaComp = darBan.GetString(7).Trim
                            Exhibe_CtaComp()
                        Catch ex As Exception
                            strCtaComp = ""
                        End Try
                    Else
                        strCtaComp = ""
                    End If

                    Try
                        ' Column 9 holds a file name that is both selected in cmbBan and used to
                        ' load the logo from the directory built from strPF, modPathDirSie and
                        ' modPathDirLog.
                        strBan = darBan.GetString(9).Trim
                        cmbBan.SelectedItem = strBan

                        Dim imgAnt As System.Drawing.Image = PicLogoBanco.Image
                        ' Image.FromFile keeps the file open until the image is disposed. The
                        ' Using block copies it into a new Bitmap so the file handle is released,
                        ' and the old picture is disposed only after the new one is assigned. On
                        ' any failure imgLogo becomes Nothing and PicLogoBanco keeps its current
                        ' image.
                        Using imgArc As System.Drawing.Image = System.Drawing.Image.FromFile(strPF & modPathDirSie & modPathDirLog & "\" & cmbBan.SelectedItem)
                            imgLogo = New System.Drawing.Bitmap(imgArc)
                        End Using
                        PicLogoBanco.Image = imgLogo
                        If imgAnt IsNot Nothing Then imgAnt.Dispose()

                    Catch ex As Exception
                        imgLogo = Nothing
                    End Try

                    Try
                        strFor = darBan.GetString(12).Trim
                    Catch ex As Exception
                        strFor = "0"
                    End Try
                    ' This conversion sits outside a Try. A non-numeric value, or one outside
                    ' nudFor's range, goes to the outer Catch. The remaining fields are then
                    ' skipped and bolExisteBan stays False.
                    nudFor.Value = CInt(strFor)

                    Try
                        strTipBan = darBan.GetString(15).Trim
                    Catch ex As Exception
                        strTipBan = "0"
                    End Try
                    ' Proceso_grabar stores "-1" when no type is selected, because padding "-1" to
                    ' two characters leaves it unchanged. It is mapped back to 0 here. Under
                    ' Option Strict Off the string is converted implicitly to the index, so "03"
                    ' selects item 3.
                    If strTipBan = "-1" Then
                        strTipBan = "0"
                    End If
                    cmbTipBan.SelectedIndex = strTipBan

                    Try
                        ' "002" and, below, "12345" are the fallback values used when these
                        ' columns cannot be read.
                        txtCveSat.Text = darBan.GetString(16).Trim
                    Catch ex As Exception
                        txtCveSat.Text = "002"
                    End Try

                    Try
                        txtEmiNom.Text = darBan.GetString(17).Trim
                    Catch ex As Exception
                        txtEmiNom.Text = "12345"
                    End Try

                    Try
                        ' Values over 99 are reset to 0 so the two-digit padding below always
                        ' fits. For example, 7 becomes "07", and 150 becomes 0, shown as "00".
                        intConsec = darBan.GetInt32(18)
                        If intConsec > 99 Then
                            intConsec = 0
                        End If
                        txtConsec.Text = intConsec.ToString
                    Catch ex As Exception
                        txtConsec.Text = "00"
                    End Try
                    'Acomodamos el Consecutivo
                    txtConsec.Text = StrDup(2 - Len(txtConsec.Text.Trim()), "0") & txtConsec.Text.Trim()

                    Try
                        strNalExt = darBan.GetString(19).Trim
                    Catch ex As Exception
                        strNalExt = "N"
                    End Try
                    ' Only "N" and "E" are mapped; any other stored value leaves cmbNalExt on its
                    ' current selection.
                    Select Case strNalExt
                        Case "N"
                            cmbNalExt.SelectedIndex = 0
                        Case "E"
                            cmbNalExt.SelectedIndex = 1
                    End Select

                    ' Set only after every field above has been loaded, so Proceso_grabar issues
                    ' an UPDATE only for a bank that was fully read.
                    bolExisteBan = True
                Else
                    cmbTipBan.SelectedIndex = 0
                End If
            Else                            'BANCO NO EXISTE
                cmbTipBan.SelectedIndex = 0
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            ' darBan is checked because an exception before ExecuteReader can leave it unassigned.
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub
    '*************************************************************************
    '*                 VALIDA SI EXISTE EL BANCO SAT                         *
    '*- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -*
    '*************************************************************************
    Private Sub Leer_BancoSat()
        Try
            ' Looks up the SAT key typed in txtCveSat in NomSatBan and shows its description.
            ' bolExisteBanSat becomes True only when a row is read.
            bolExisteBanSat = False
            cnnBDNomSat.ConnectionString = modstrcnnBDNom
            cnnBDNomSat.Open()

            strBanSat = "SELECT * FROM NomSatBan " &
                        "WHERE NomSatBan_Cve = " & PreparaStr(txtCveSat.Text)
            cmdBanSat = New SqlClient.SqlCommand(strBanSat, cnnBDNomSat)
            dapBanSat.SelectCommand = New SqlClient.SqlCommand(strBanSat, cnnBDNomSat)
            darBanSat = cmdBanSat.ExecuteReader      'Generador de registros
            If darBanSat.HasRows = True Then   'SI EXISTE EL REGISTRO EN LA TABLA
                If darBanSat.Read Then
                    Try
                        ' Mid returns at most 17 characters, e.g. a 20-character description is
                        ' cut to its first 17; shorter text is shown whole.
                        lblCveSat.Text = Mid(darBanSat.GetString(1).Trim(), 1, 17)
                    Catch Ex As Exception
                        lblCveSat.Text = ""
                    End Try
                    bolExisteBanSat = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message)
        Finally
            cmdBanSat.Dispose()
            dapBanSat.Dispose()
            darBanSat.Close()
            cnnBDNomSat.Close()
            cnnBDNomSat.Dispose()
        End Try
    End Sub

    '*************************************************************************
    '*                 EXHIBE DESCRIPCION DE LA CTA CONTABLE                 *
    '*- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -*
    '*************************************************************************

    Private Sub Exhibe_CtaContab()
        ' Accounts are stored as up to four 4-character groups separated by single spaces, so only
        ' lengths 4, 9, 14 and 19 are split. For example, "1101 0001 0002" has length 14 and fills
        ' txtCc1 with "1101", txtCc2 with "0001" and txtCc3 with "0002". Any other length leaves
        ' all four boxes blank.
        strCtaContabX = strCtaContab.Trim
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        Inicializa_MensajeCuenta()
        Select Case Len(strCtaContabX)
            Case 4
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
            Case 9
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
            Case 14
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
                txtCc3.Text = Mid(strCtaContabX, 11, 4)
            Case 19
                txtCc1.Text = Mid(strCtaContabX, 1, 4)
                txtCc2.Text = Mid(strCtaContabX, 6, 4)
                txtCc3.Text = Mid(strCtaContabX, 11, 4)
                txtCc4.Text = Mid(strCtaContabX, 16, 4)
        End Select
        ' Setting txtCc1.Text fires txtCc1_TextChanged, which overwrites strCtaContab with the
        ' first group only. This line restores the full trimmed account afterwards.
        strCtaContab = strCtaContabX
    End Sub
    '*************************************************************************
    '*  EXHIBE DESCRIPCION DE LA CTA CONTABLE COMPLEMENTO                    *
    '*- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -*
    '*************************************************************************
    Private Sub Exhibe_CtaComp()
        ' Same layout and length rules as Exhibe_CtaContab, applied to the complement account and
        ' the txtCc1x..txtcc4x boxes. It shares the strCtaContabX work variable with that method.
        strCtaContabX = strCtaComp.Trim
        txtCc1x.Text = ""
        txtcc2x.Text = ""
        txtcc3x.Text = ""
        txtcc4x.Text = ""
        Inicializa_MensajeCuentax()
        Select Case Len(strCtaContabX)
            Case 4
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
            Case 9
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                txtcc2x.Text = Mid(strCtaContabX, 6, 4)
            Case 14
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                txtcc2x.Text = Mid(strCtaContabX, 6, 4)
                txtcc3x.Text = Mid(strCtaContabX, 11, 4)
            Case 19
                txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                txtcc2x.Text = Mid(strCtaContabX, 6, 4)
                txtcc3x.Text = Mid(strCtaContabX, 11, 4)
                txtcc4x.Text = Mid(strCtaContabX, 16, 4)
        End Select
        ' Writes the trimmed complement account back to strCtaComp.
        strCtaComp = strCtaContabX
    End Sub
    '*************************************************************************
    '*                             GRABA NOMINA                              *
    '*- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -*
    '*************************************************************************
    Private Sub Proceso_grabar()

        '* Verifica datos minimos necesarios
        If ValidaNom() = False Then
            txtNom.Focus()
            Exit Sub
        End If

        ' Encodes the currency choice as Leer_Banco reads it back: "0" for rad1, "1" otherwise.
        If rad1.Checked = True Then
            strMon = "0"
        Else
            strMon = "1"
        End If
        ' The four groups are joined with spaces and then trimmed, which removes only trailing
        ' empty groups. For example, "1101","0001","","" gives "1101 0001", length 9, which
        ' Exhibe_CtaContab splits again. An empty middle group leaves a double space.
        strCtaContab = txtCc1.Text & " " & txtCc2.Text & " " & txtCc3.Text & " " & txtCc4.Text
        strCtaContab = strCtaContab.Trim
        strCtaComp = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text
        strCtaComp = strCtaComp.Trim

        If Not cmbBan.SelectedItem = Nothing Then
            strLogo = cmbBan.SelectedItem
        Else
            strLogo = ""
        End If
        strFor = nudFor.Value.ToString
        Try
            strTipBan = cmbTipBan.SelectedIndex.ToString
        Catch ex As Exception
            strTipBan = "0"
        End Try
        ' The type index is padded to two characters, e.g. 3 becomes "03". Index -1 stays "-1",
        ' which Leer_Banco maps back to 0.
        strTipBan = StrDup(2 - Len(strTipBan.Trim()), "0") & strTipBan.Trim()

        Try
            ' Under Option Strict Off the text is converted implicitly to an integer; non-numeric
            ' text throws and falls back to 0.
            intConsec = txtConsec.Text
        Catch ex As Exception
            intConsec = 0
        End Try
        ' Any other index, such as -1 with no selection, leaves strNalExt with its last assigned
        ' value.
        Select Case cmbNalExt.SelectedIndex
            Case 0
                strNalExt = "N"
            Case 1
                strNalExt = "E"
        End Select
        Try
            If bolExisteBan = True Then
                ' The UPDATE is keyed on the bank number in txtBan and rewrites every column
                ' except the key.
                strBan = "UPDATE NomBan SET " &
                                    "NomBan_Nom = " & PreparaStr(txtNom.Text.Trim) & " " &
                                    ",NomBan_Suc = " & PreparaStr(txtSuc.Text.Trim) & " " &
                                    ",NomBan_CtaBco = " & PreparaStr(txtCtaBan.Text.Trim) & " " &
                                    ",NomBan_CtaCnt = " & PreparaStr(strCtaContab) & " " &
                                    ",NomBan_Fol = " & PreparaStr(txtFol.Text.Trim) & " " &
                                    ",NomBan_Mon = " & PreparaStr(strMon) & " " &
                                    ",NomBan_CtaCom = " & PreparaStr(strCtaComp) & " " &
                                    ",NomBan_DigFol = " & PreparaStr(txtDig.Text) & " " &
                                    ",NomBan_Logo = " & PreparaStr(strLogo) & " " &
                                    ",NomBan_Che = " & PreparaStr(txtForChe.Text) & " " &
                                    ",NomBan_MaxMov = " & PreparaStr(nudMaxMov.Text) & " " &
                                    ",NomBan_For = " & PreparaStr(strFor.Trim) & " " &
                                    ",NomBan_NumCli = " & PreparaStr(txtNumCli.Text.Trim) & " " &
                                    ",NomBan_NumSuc = " & PreparaStr(txtNumSuc.Text.Trim) & " " &
                                    ",NomBan_Ban = " & PreparaStr(strTipBan.Trim) & " " &
                                    ",NomBan_SatCveBco = " & PreparaStr(txtCveSat.Text) & " " &
                                    ",NomBan_EmiNom = " & PreparaStr(txtEmiNom.Text) & " " &
                                    ",NomBan_Consec = " & PreparaStr(intConsec) & " " &
                                    ",NomBan_NalExt = " & PreparaStr(strNalExt) & " " &
                                "WHERE NomBan_Num = " & PreparaStr(txtBan.Text)
                ' The adapter only holds the statement. It is actually executed by Actualiza_datos
                ' from strDatos.
                dapBan.UpdateCommand = New SqlClient.SqlCommand(strBan, cnnBDNom)
                strDatos = strBan
                Actualiza_datos()
                ' Exit Try skips the audit and the beep when the write failed. Finally still
                ' disposes dapBan, and Proceso_cancelar still clears the form.
                If Not bolDatosGrabados Then Exit Try
                ' strTipo and strActividad are set just before Registra_seguridad is called; "M",
                ' "A" and "B" mark modify, add and delete.
                strTipo = "M"
                strActividad = "Modificación: Banco, " & txtBan.Text & ", " & txtNom.Text
                Registra_seguridad()
                Beep()
            Else
                ' Set before the INSERT runs, so it is True whether or not Actualiza_datos
                ' succeeds.
                bolExisteBan = True
                ' Values are positional and follow the same column order Leer_Banco reads by
                ' ordinal. For example, the number is value 0, the logo is value 9 and the
                ' national/foreign flag is value 19.
                strBan = "INSERT INTO NomBan VALUES (" &
                                                PreparaStr(txtBan.Text) &
                                                "," & PreparaStr(txtNom.Text.Trim) &
                                                "," & PreparaStr(txtSuc.Text.Trim) &
                                                "," & PreparaStr(txtCtaBan.Text.Trim) &
                                                "," & PreparaStr(strCtaContab) &
                                                "," & PreparaStr(txtFol.Text.Trim) &
                                                "," & PreparaStr(strMon) &
                                                "," & PreparaStr(strCtaComp) &
                                                "," & PreparaStr(txtDig.Text) &
                                                "," & PreparaStr(strLogo) &
                                                "," & PreparaStr(txtForChe.Text) &
                                                "," & PreparaStr(nudMaxMov.Text) &
                                                "," & PreparaStr(strFor) &
                                                "," & PreparaStr(txtNumCli.Text.Trim) &
                                                "," & PreparaStr(txtNumSuc.Text.Trim) &
                                                "," & PreparaStr(strTipBan.Trim) &
                                                "," & PreparaStr(txtCveSat.Text) &
                                                "," & PreparaStr(txtEmiNom.Text) &
                                                "," & PreparaStr(intConsec) &
                                                "," & PreparaStr(strNalExt) &
                                                ")"
                dapBan.InsertCommand = New SqlClient.SqlCommand(strBan, cnnBDNom)
                strDatos = strBan
                Actualiza_datos()
                If Not bolDatosGrabados Then Exit Try
                strTipo = "A"
                strActividad = "Alta: Banco, " & txtBan.Text & ", " & txtNom.Text
                Registra_seguridad()
                Beep()
            End If

        Catch Exc As Exception
            ' Err.Number and Err.Description reflect the exception caught here.
            MessageBox.Show("Error al grabar banco: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBan.Dispose()
        End Try
        ' Runs on every path after validation passes, including failed writes, so the form always
        ' returns to entering a bank number.
        Proceso_cancelar()
    End Sub
    '*************************************************************************
    '*                           CANCELAR NOMINA                             *
    '*************************************************************************
    Private Sub Proceso_cancelar()
        ' Clears the fields and disables editing, leaving only txtBan active for the next lookup.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtBan.Enabled = True
        txtBan.Focus()
    End Sub
    '*************************************************************************
    '*                              BORRAR NOMINA                            *
    '*- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -*
    '*************************************************************************
    Private Sub Proceso_borrar()
        ' intMensaje is set before Exhibe_mensaje is called and Respuesta is read after it; the
        ' delete runs only when Respuesta is Yes.
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' Deletes the row whose number is in txtBan, through the same Actualiza_datos path
                ' as the insert and update.
                strBan = "DELETE NomBan " &
                                "WHERE NomBan_Num = " & PreparaStr(txtBan.Text)
                dapBan.DeleteCommand = New SqlClient.SqlCommand(strBan, cnnBDNom)
                strDatos = strBan
                Actualiza_datos()
                If Not bolDatosGrabados Then Exit Try
                strTipo = "B"
                strActividad = "Baja: Banco, " & txtBan.Text & ", " & txtNom.Text
                Registra_seguridad()
                Beep()
            Catch Exc As Exception
                MessageBox.Show(Exc.Message)
            Finally
                dapBan.Dispose()
            End Try
        End If
        ' Runs whether or not the deletion was confirmed or succeeded.
        Proceso_cancelar()
    End Sub
    '*************************************************************************
    '*                              ACTUALIZA DATOS                          *
    '*- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -*
    '*************************************************************************
    Private Sub Actualiza_datos()
        Try
            ' Executes whatever statement the caller left in strDatos on a freshly opened
            ' connection. The flag is cleared first so that any exception leaves it False.
            bolDatosGrabados = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
            ' Reached only if ExecuteNonQuery did not throw, so a statement that affects zero rows
            ' still counts as saved.
            bolDatosGrabados = True
        Catch Exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed and disposed after every statement, which is why each
            ' caller's connection string is reassigned before opening.
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    '*************************************************************************
    '*                       MUESTRA CAMBIO COMPOSICION CTA 1                *
    '*- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -*
    '*************************************************************************
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        ' Also fires when Exhibe_CtaContab assigns the text. The major account lookup runs only
        ' once the box holds MaxLength characters.
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            ' Overwrites strCtaContab with just this group, which Exhibe_CtaContab later restores
            ' to the full account.
            strCtaContab = txtCc1.Text
            ' strNomCta is set before Leer_NomCta is called, and strCtaM123 is checked after it.
            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            'LLENA DATOS DE LA CUENTA  DEL CATALOGO
            Leer_NomCta()
            ' VB compares a string with Nothing as if it were an empty string, so an empty result
            ' is also treated as a missing account.
            If strCtaM123 <> Nothing Then
                lblMayor.Text = strCtaM123.Trim
                txtCc2.Focus()
            Else
                System.Windows.Forms.MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If
    End Sub


    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Enter or Down moves on only when exactly four characters are present; otherwise focus
        ' stays in the box.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc1.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        ' Enter, Tab and Escape (characters 13, 9 and 27) are swallowed. Otherwise only digits and
        ' control characters such as Backspace reach the box, and any other key is discarded.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub


End Class
