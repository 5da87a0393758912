Imports System.IO
Imports System.IO.Directory
Imports System.Drawing.Drawing2D
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmNom_AltaBancos
    Inherits System.Windows.Forms.Form

    Private Sub frmNom_AltaBancos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        '   *** Obtener el directorio de archivos de programa
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' PROCESSOR_ARCHITECTURE is AMD64 only in a 64-bit process. A 32-bit process on 64-bit
        ' Windows sees x86, and there ProgramFiles already resolves to the (x86) folder. Windows
        ' environment variable names are case-insensitive.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        '
        ' *** Exhibir el logo del Sistema Integral Empresarial SIE
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveNom = ""              ' Limpiar variable tipo public de la clave de Banco
        strBan = ""

        ' *** Mensajes de error
        Call Msg_Error()

        ' *** Exhibir logos
        Call Proceso_CargarLogos()

        ' *** Limpiar campos
        Call Inicializar_camposTxt()

        ' *** Deshabilitar campos
        Call ActivarInactivar_campos(False)

        strCtaContab = ""
        strCtaComp = ""

        ' Debe estar debajo ActivarInactivar_campos(False), para enfocarse a txtBan de lo contrario no tiene foco
        txtBan.Focus()
    End Sub

    Private Sub frmNom_AltaBancos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Call Inicializar_camposTxt()
        txtBan.Focus()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' *** Activar botones de la Barra de Herramientas
        '---------------------------------------------------------------
        Select Case Me.tbaPrincipal.Buttons.IndexOf(e.Button)

            Case 2
                ' Consultar
                ' *********
                Try
                    Dim fConsultar As New frmNom_ConsultarBancos()
                    fConsultar.ShowDialog()
                    fConsultar.Dispose()

                    ' An empty modClaveBan means the dialog closed without a choice.
                    If modClaveBan = "" Then
                        txtBan.Focus()
                    Else
                        ' Assigning the key raises txtBan_TextChanged. If the key fills MaxLength,
                        ' that handler loads the bank, so no explicit lookup is called here.
                        txtBan.Text = modClaveBan
                        txtCveSat.Focus()
                    End If

                Catch ex As Exception
                    ' *** El usuario rechazo el mensaje de eliminar el registro
                End Try


            Case 8
                ' Grabar
                ' ******
                Try
                    ' *** Invocar a Funcion para actualizar las tablas de BAN
                    Call Proceso_grabar()

                    ' Runs only if Proceso_grabar returns normally. If it throws, the Catch skips
                    ' this and modForCheque keeps its previous value.
                    modForCheque = txtForChe.Text
                Catch ex As Exception
                    ' *** El usuario rechazo el mensaje de actualizar la ventana en la bd dbSIE
                End Try

            Case 10

                Try
                    Call Proceso_cancelar()
                Catch ex As Exception
                End Try


            Case 12

                ' Borrar
                ' ******
                Call Proceso_borrar()

            Case 18

                ' *** Limpiar cuenta contable
                txtCc1.Text = ""
                txtCc2.Text = ""
                txtCc3.Text = ""
                txtCc4.Text = ""
                Call Inicializa_MensajeCuenta()

            Case 20

                ' *** Limpiar cuenta contable
                txtCc1x.Text = ""
                txtcc2x.Text = ""
                txtcc3x.Text = ""
                txtcc4x.Text = ""
                Call Inicializa_MensajeCuentax()

            Case 22

                ' *** Limpiar imagen
                PicLogoBanco.Image = Nothing
                cmbBan.SelectedItem = Nothing 'limpiar la imagen
                cmbBan.Text = "" 'limpiar el título

        End Select

    End Sub

    Private Sub txtBan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBan.TextChanged
        '
        ' *** Cuando llego al tamaño maximo del texto
        '
        If Len(txtBan.Text) = txtBan.MaxLength Then

            ' *** Buscar la informcion del banco seleccionado
            Call Proceso_claveBan()

            ' *** Deshabilitarlo
            txtBan.Enabled = False

            ' *** Enfocarse
            txtCveSat.Focus()
        End If
    End Sub

    Private Sub txtBan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBan.KeyDown
        '
        ' *** Enfocarse al presionar Enter o flecha abajo
        '
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then

            ' An empty key on Enter keeps focus here and pads nothing.
            If Len(txtBan.Text) <> 0 Then
                ' *** Exhibir NumBan
                txtBan.Text = StrDup(2 - Len(txtBan.Text), "0") & txtBan.Text

            Else
                ' *** Mensaje de error
                txtBan.Focus()

            End If
        End If
    End Sub

    Private Sub txtBan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBan.KeyPress
        '
        ' *** Validar que solo se capturen numeros
        '
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            ' Enter, Tab and Escape are swallowed so they are not inserted. Enter is acted on in
            ' KeyDown instead.
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCveSat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCveSat.TextChanged
        '
        ' *** Cuando llego al tamaño maximo del texto
        '
        If Len(txtCveSat.Text) = txtCveSat.MaxLength Then

            ' *** Buscar la informacion del banco sat
            Call Leer_BancoSat()

            ' *** Existe el banco y desea leerlo
            If bolExisteBanSat = False Then
                ' *** Mensaje: La clave del banco no existe

                Beep()
                ErrorProv.SetError(txtCveSat, "No existe el banco SAT")
                txtCveSat.Focus()
            Else
                ErrorProv.SetError(txtCveSat, "")
                txtNom.Focus()
            End If

        End If
    End Sub

    Private Sub txtCveSat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCveSat.KeyDown
        '
        ' *** Enfocarse al presionar Enter o flecha abajo
        '
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then

            If Len(txtCveSat.Text) <> 0 Then
                ' *** Exhibir Num
                txtCveSat.Text = StrDup(3 - Len(txtCveSat.Text), "0") & txtCveSat.Text
                txtNom.Focus()
            Else
                ' *** Mensaje de error
                txtCveSat.Focus()

            End If
        End If
    End Sub

    Private Sub txtCveSat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCveSat.KeyPress
        '
        ' *** Validar que solo se capturen numeros
        '
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub rad1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad1.CheckedChanged
        '
        ' *** Activar o desactivar cuenta contable de diferencia cambiario
        Call Cta_comp()
    End Sub

    Private Sub rad2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rad2.CheckedChanged
        '
        ' *** Activar o desactivar cuenta contable de diferencia cambiaria
        Call Cta_comp()

        ' *** Cambiar status a los botones
        If rad2.Checked = True Then
            ' Button 20 clears the complementary account, so it is enabled only while rad2 is
            ' checked.
            tbaPrincipal.Buttons(20).Enabled = True
        Else
            tbaPrincipal.Buttons(20).Enabled = False
        End If
    End Sub

    Private Sub cmbBan_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBan.SelectedIndexChanged

        Try
            ' The path is a plain concatenation with no separators added. Environment's
            ' program-files value has no trailing backslash, so modPathDirSie must begin with one.
            Dim imgAnterior As Image = PicLogoBanco.Image
            Using imgArchivo As Image = Image.FromFile(strPF & modPathDirSie & modPathDirLog & "\" & cmbBan.SelectedItem)
                imgLogo = New Bitmap(imgArchivo)
            End Using
            PicLogoBanco.Image = imgLogo
            If imgAnterior IsNot Nothing AndAlso imgAnterior IsNot imgLogo Then imgAnterior.Dispose()
        Catch ex As Exception
            ' Any failure (no selection, missing or unreadable file) leaves imgLogo Nothing.
            ' PicLogoBanco keeps whatever image it showed before.
            imgLogo = Nothing
        End Try
    End Sub

    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click

        Dim fAyuda As New frmNom_Ayuda()

        fAyuda.ShowDialog()

    End Sub

    Private Sub txtFol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFol.LostFocus
        '
        ' *** Exhibir ceros a la izquierda como formato de salida
        '
        intDig = CInt(Val(txtDig.Text))

        ' *** Evitar dividir entre 0 cuando no se ha asignado
        If intDig = 0 Then
            ' With no digit count entered, the whole folio is shown. Right returns the full text
            ' when intDig is at least its length.
            intDig = intFolio
        End If

        If txtFol.Text <> "" Then
            ' Pads to intFolio characters and shows the last intDig. E.g. intFolio 6, text "123",
            ' intDig 2 gives "000123" and lblFolio "23". A text longer than intFolio makes StrDup
            ' raise ArgumentException.
            txtFol.Text = StrDup(intFolio - Len(txtFol.Text.Trim), "0") & txtFol.Text.Trim

            ' *** Con la ultima parte exhibir la separación del folio
            lblFolio.Text = Microsoft.VisualBasic.Right(txtFol.Text.Trim, intDig)
        End If
    End Sub

    Private Sub txtDig_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDig.LostFocus
        '
        ' *** Exhibir ceros a la izquierda como formato de salida
        '
        intDig = CInt(Val(txtDig.Text))

        ' *** Evitar dividir entre 0 cuando no se ha asignado
        If intDig = 0 Then
            intDig = intFolio
        End If

        If txtDig.Text <> "" Then
            ' Pads the digit count to two characters, e.g. "3" becomes "03". lblFolio uses intDig
            ' as read before padding, which is the same number.
            txtDig.Text = StrDup(2 - Len(txtDig.Text.Trim), "0") & txtDig.Text.Trim

            ' *** Con la ultima parte exhibir la separación del folio
            lblFolio.Text = Microsoft.VisualBasic.Right(txtFol.Text.Trim, intDig)
        End If
    End Sub

    Private Sub txtForChe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtForChe.TextChanged

        If Len(txtForChe.Text) = txtForChe.MaxLength Then
            If Valida_FormatoCheque() Then
                cmbBan.Focus()
            Else
                txtForChe.Focus()
            End If
        End If

    End Sub

    Private Sub txtForChe_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForChe.KeyUp
        '
        ' *** Enfocarse al presionar Escape o flecha arriba
        '
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape) Then
            txtDig.Focus()
        End If
    End Sub


    Private Sub txtForChe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForChe.KeyDown
        '
        ' *** Enfocarse al presionar Enter o flecha abajo
        '
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) Then

            If Len(txtForChe.Text) <> 0 Then
                ' *** Exhibir Num
                txtForChe.Text = StrDup(3 - Len(txtForChe.Text), "0") & txtForChe.Text

            Else
                ' *** Mensaje de error
                txtBan.Focus()

            End If
        End If
    End Sub

    Private Sub txtForChe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForChe.KeyPress
        '
        ' *** Validar que solo se capturen numeros
        '
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub cmnuConCatCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCen.Click
        Dim fConsultar As New frmNom_ConsultarBancos()
        fConsultar.ShowDialog()
        fConsultar.Dispose()

        If modClaveBan = "" Then
            txtBan.Focus()
        Else
            txtBan.Text = modClaveBan
            txtCveSat.Focus()
        End If
    End Sub

    Private Sub ConsultarBancosSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarBancosSATToolStripMenuItem.Click
        Try

            Dim fConsultar As New frmNom_ConsultarBcoSat()
            ' Set before ShowDialog so the dialog sees it when it loads.
            mTipRep = 1
            fConsultar.ShowDialog()
            fConsultar.Dispose()

            If mCveSat = "" Then
                txtCveSat.Focus()
            Else
                txtCveSat.Text = mCveSat
                txtNom.Focus()
            End If

        Catch ex As Exception
            ' *** El usuario rechazo el mensaje de eliminar la cuenta
        End Try
    End Sub


    Private Sub mniConCatCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCatCta.Click
        Try
            Dim fConsultar As New frmNom_CatCtaDesMay()
            fConsultar.ShowDialog()
            fConsultar.Dispose()

            If modClaveCnt = "" Then
                txtCc1.Focus()
            Else

                ' *** Exhibir datos en la ventana
                txtCc1.Text = Mid(modClaveCnt, 1, 4)
                txtCc2.Text = Mid(modClaveCnt, 6, 4)
                txtCc3.Text = Mid(modClaveCnt, 11, 4)
                txtCc4.Text = Mid(modClaveCnt, 16, 4)

                ' *** Limpiar campos
                Call Inicializa_MensajeCuenta()

                ' *** Sacar la clave
                strCtaContab = modClaveCnt
                ' Verifica_Cc works on strCtaContabX. Its result becomes strCtaContab, which
                ' decides which labels are filled.
                strCtaContabX = strCtaContab

                ' *** Armar la clave
                Call Verifica_Cc()

                ' *** A la clave de la cuenta
                strCtaContab = strCtaContabX

                ' *** Exhibir mensaje de la clave de la cuenta más su nombre
                Select Case Len(strCtaContab)
                    Case 4

                        Call Exhibe_Mayor()

                    Case 9

                        Call Exhibe_Mayor()
                        Call Exhibe_Sub1()

                    Case 14

                        Call Exhibe_Mayor()
                        Call Exhibe_Sub1()
                        Call Exhibe_Sub2()

                    Case 19

                        Call Exhibe_Mayor()
                        Call Exhibe_Sub1()
                        Call Exhibe_Sub2()
                        Call Exhibe_Sub3()

                End Select

            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub mniConCatComp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCatComp.Click
        Try
            Dim fConsultar As New frmNom_CatCtaDesMay()
            fConsultar.ShowDialog()
            fConsultar.Dispose()

            If modClaveCnt = "" Then
                txtCc1x.Focus()
            Else

                ' *** Exhibir datos en la ventana
                txtCc1x.Text = Mid(modClaveCnt, 1, 4)
                txtcc2x.Text = Mid(modClaveCnt, 6, 4)
                txtcc3x.Text = Mid(modClaveCnt, 11, 4)
                txtcc4x.Text = Mid(modClaveCnt, 16, 4)

                ' *** Limpiar campos
                Call Inicializa_MensajeCuentax()

                ' *** Sacar la clave
                strCtaContab = modClaveCnt
                strCtaContabX = strCtaContab

                ' *** Armar la clave
                Call Verifica_Ccx()

                ' *** A la clave de la cuenta
                strCtaContab = strCtaContabX

                ' *** Exhibir mensaje de la clave de la cuenta más su nombre
                Select Case Len(strCtaContab)
                    Case 4

                        Call Exhibe_Mayorx()

                    Case 9

                        Call Exhibe_Mayorx()
                        Call Exhibe_Sub1x()

                    Case 14

                        Call Exhibe_Mayorx()
                        Call Exhibe_Sub1x()
                        Call Exhibe_Sub2x()

                    Case 19

                        Call Exhibe_Mayorx()
                        Call Exhibe_Sub1x()
                        Call Exhibe_Sub2x()
                        Call Exhibe_Sub3x()

                End Select

            End If

        Catch ex As Exception
        End Try
    End Sub

    ' ****************************************
    ' *** Inicio de declaracion de procesos
    ' ****************************************

    Private Sub Inicializar_camposTxt()
        '
        ' *** Limpiar los campos de texto
        '
        cmbNalExt.SelectedIndex = 0 ' Nacional

        txtBan.Text = "" ' Mascara
        txtNom.Text = ""
        txtCveSat.Text = ""
        lblCveSat.Text = ""
        ' Setting index 0 and then clearing SelectedItem leaves no selection. Index 0 still
        ' requires the list to have items.
        cmbTipBan.SelectedIndex = 0 ' Mascara
        cmbTipBan.SelectedItem = Nothing ' Mascara
        txtSuc.Text = ""
        txtNumSuc.Text = "" ' Mascara
        txtNumCli.Text = "" ' Mascara
        txtCtaBan.Text = ""
        txtFol.Text = "" ' Mascara
        txtForChe.Text = ""
        lblFolio.Text = "" ' Mascara
        txtDig.Text = "" ' Mascara
        nudMaxMov.Text = ""
        txtEmiNom.Text = "" ' Mascara
        txtConsec.Text = ""

        ' *** Limpiar imagen
        PicLogoBanco.Image = Nothing
        ' When a logo was selected, this raises SelectedIndexChanged. The path then ends in "\",
        ' FromFile throws, and the handler's Catch sets imgLogo to Nothing.
        cmbBan.SelectedItem = Nothing
        cmbBan.Text = "" 'limpiar el título

        ' *** Numericos
        nudFor.Value = 0

        ' Checking rad1 raises CheckedChanged, and through Cta_comp disables the complementary
        ' account frames.
        rad1.Checked = True 'contable de la diferencia cambiaria
        rad2.Checked = False

        ' *** Cuentas y subcuentas
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""

        txtCc1x.Text = ""
        txtcc2x.Text = ""
        txtcc3x.Text = ""
        txtcc4x.Text = ""

        ' *** Mensajes de la cuenta
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""

        lblMayorx.Text = ""
        lblSub1x.Text = ""
        lblSub2x.Text = ""
        lblSub3x.Text = ""

        ' *** Quitar errores
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtCveSat, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        '
        ' *** Habilitar o deshabilitar los campos
        '
        txtNom.Enabled = bolValor
        cmbNalExt.Enabled = bolValor
        cmbTipBan.Enabled = bolValor
        txtCveSat.Enabled = bolValor
        txtSuc.Enabled = bolValor
        txtNumSuc.Enabled = bolValor
        txtNumCli.Enabled = bolValor
        txtCtaBan.Enabled = bolValor
        txtEmiNom.Enabled = bolValor
        txtConsec.Enabled = bolValor
        txtFol.Enabled = bolValor
        txtForChe.Enabled = bolValor

        btnAyuda.Enabled = bolValor
        txtDig.Enabled = bolValor

        cmbBan.Enabled = bolValor


        nudFor.Enabled = bolValor
        nudMaxMov.Enabled = bolValor

        fraMon.Enabled = bolValor
        fraCta.Enabled = bolValor
        fraCta2.Enabled = bolValor
        fraCom.Enabled = bolValor
        fraCom2.Enabled = bolValor

        ' *** Cambiar status a los botones
        tbaPrincipal.Buttons(4).Enabled = bolValor
        tbaPrincipal.Buttons(8).Enabled = bolValor
        tbaPrincipal.Buttons(10).Enabled = bolValor
        tbaPrincipal.Buttons(12).Enabled = bolValor
        tbaPrincipal.Buttons(18).Enabled = bolValor
        tbaPrincipal.Buttons(20).Enabled = bolValor
        tbaPrincipal.Buttons(22).Enabled = bolValor
    End Sub

    Private Sub Proceso_claveBan()
        '
        ' *** Buscar la información del banco seleccionado
        '
        ' *** Activar los campos para que se manipulen
        ActivarInactivar_campos(True)

        ' *** Buscar la información del Banco
        Call Leer_Banco()

        ' *** Checar cada y cuando
        Call Cta_comp()

        ' *** Enfocarse
        txtCveSat.Focus()
    End Sub

    Private Sub Cta_comp()
        '
        ' *** Asignar la moneda según la opción seleccionada
        '
        If rad1.Checked = True Then
            ' "0" when rad1 is checked, "1" otherwise. Cta_comp is the only place shown that sets
            ' strMon.
            strMon = "0"
        Else
            strMon = "1"
        End If

        ' *** Activar o desactivar la cuenta contable complementaria
        If rad1.Checked = True Then
            fraCom.Enabled = False
            fraCom2.Enabled = False
        Else
            fraCom.Enabled = True
            fraCom2.Enabled = True
        End If

    End Sub


End Class
