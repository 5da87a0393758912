Option Explicit On

Imports System.Data.SqlClient

''' <summary>
''' Define la cuenta contable de Subsidio para el Empleo que usa la póliza de nómina
''' (frmNom_GenerarNomina.PolizaContable.vb la exige cuando hay subsidio). Se guarda en NomPrm, columnas 35 y 36
''' (cuenta y nombre), que Leer_Parametros lee en modCtaSub y modNomCtaSub y que ninguna otra
''' pantalla escribe. La cuenta debe existir en CntCat (BDCnt) y no tener subcuentas.
''' </summary>
Public Class frmNom_DefinirCtaContab
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBD As New SqlConnection
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    ''' <summary>
    ''' Holds the key built by the last validation; Proceso_grabar saves this value, not the current
    ''' text of the boxes.
    ''' </summary>
    Dim strCtaContab As String = ""
    ''' <summary>
    ''' Set only by Proceso_cuenta when the account exists and has no subaccounts; any edit or a
    ''' cancel clears it, and toolbar button 4 is enabled exactly while it is true.
    ''' </summary>
    Dim bolCuentaValida As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmNom_DefinirCtaContab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Loading goes through the cancel path so the boxes show the stored account and saving
        ' starts disabled.
        Proceso_cancelar()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Try
            ' Index 2 opens the catalog, 4 saves and 6 cancels; other buttons do nothing, and an
            ' exception from any of them is shown in a message box.
            Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
                Case 2
                    Consulta_catalogo()
                Case 4
                    Proceso_grabar()
                Case 6
                    Proceso_cancelar()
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
        ' The selected key is read from modClaveCnt after the dialog closes; an empty value means
        ' nothing was picked.
        If modClaveCnt = "" Then
            txtCc1.Focus()
        Else
            Exhibe_Cuenta(modClaveCnt)
            ' Filling the boxes fires TextChanged and clears validity, so validation runs here and
            ' a picked account can be saved without pressing Enter.
            Proceso_cuenta()
        End If
    End Sub

    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown, txtCc2.KeyDown, txtCc3.KeyDown, txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Then Proceso_cuenta()
    End Sub

    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress, txtCc2.KeyPress, txtCc3.KeyPress, txtCc4.KeyPress
        ' Only digits and control keys pass; Enter is also swallowed because KeyDown has already
        ' validated.
        If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Or e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged, txtCc2.TextChanged, txtCc3.TextChanged, txtCc4.TextChanged
        ' Al cambiar la cuenta hay que validarla otra vez (Enter) antes de grabar.
        bolCuentaValida = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Exhibe_Cuenta(ByVal strCuenta As String)
        ' The key is read as 4-character segments starting at positions 1, 6, 11 and 16, e.g.
        ' "1105 0001 0002" fills three boxes and leaves the fourth empty because Mid past the end
        ' returns "".
        txtCc1.Text = Mid(strCuenta, 1, 4)
        txtCc2.Text = Mid(strCuenta, 6, 4)
        txtCc3.Text = Mid(strCuenta, 11, 4)
        txtCc4.Text = Mid(strCuenta, 16, 4)
    End Sub

    ''' <summary>
    ''' Arma la clave con espacios ("1105 0001 ...") rellenando con ceros; "" si hay un hueco.
    ''' </summary>
    Private Function Arma_Cuenta() As String
        Dim txtSeg() As TextBox = {txtCc1, txtCc2, txtCc3, txtCc4}
        Dim strCuenta As String = ""
        Dim bolHueco As Boolean = False
        For Each txtCc As TextBox In txtSeg
            If txtCc.Text.Trim = "" Then
                bolHueco = True
            ElseIf bolHueco Then
                Return ""
            Else
                ' Writing the padded text back fires TextChanged, which clears validity;
                ' Proceso_cuenta sets it again after building the key.
                txtCc.Text = StrDup(4 - Len(txtCc.Text.Trim), "0") & txtCc.Text.Trim
                ' Example: boxes "1105", "1", "", "" give "1105 0001"; boxes "1105", "", "3" give
                ' "" because a filled box follows an empty one.
                strCuenta = strCuenta & IIf(strCuenta = "", "", " ") & txtCc.Text
            End If
        Next
        Return strCuenta
    End Function

    Private Sub Proceso_cuenta()
        Dim strMensaje As String = ""
        strCtaContab = Arma_Cuenta()
        lblNom.Text = ""
        Try
            cnnBD.ConnectionString = modstrcnnBDCnt
            cnnBD.Open()
            cmdCuenta = New SqlCommand("SELECT * FROM CntCat WHERE CntCat_Clave = @Cve", cnnBD)
            cmdCuenta.Parameters.AddWithValue("@Cve", strCtaContab)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.Read Then
                ' Column 1 is taken as the account name; it is shown here and later saved as the
                ' name.
                If Not darCuenta.IsDBNull(1) Then lblNom.Text = darCuenta.GetString(1).Trim
            Else
                strMensaje = "No existe la cuenta contable " & strCtaContab
            End If
            ' The reader must be closed before the count query runs on the same connection.
            darCuenta.Close()
            If strMensaje = "" Then
                ' La póliza se carga a cuentas de último nivel, como en frmNom_AltaBancos.
                cmdCuenta = New SqlCommand("SELECT COUNT(*) FROM CntCat WHERE LEFT(CntCat_Clave, @Lon) = @Cve AND LEN(CntCat_Clave) > @Lon", cnnBD)
                cmdCuenta.Parameters.AddWithValue("@Cve", strCtaContab)
                cmdCuenta.Parameters.AddWithValue("@Lon", Len(strCtaContab))
                If CInt(cmdCuenta.ExecuteScalar()) > 0 Then strMensaje = "La cuenta " & strCtaContab & " tiene subcuentas"
            End If
        Catch ex As Exception
            ' A connection or query failure becomes the error text, so the account is left
            ' invalid.
            strMensaje = ex.Message
        Finally
            cmdCuenta.Dispose()
            cnnBD.Close()
        End Try
        bolCuentaValida = (strMensaje = "")
        tbaPrincipal.Buttons(4).Enabled = bolCuentaValida
        If bolCuentaValida Then
            ErrorProv.SetError(txtCc4, "")
        Else
            Beep()
            ErrorProv.SetError(txtCc4, strMensaje)
            txtCc1.Focus()
        End If
    End Sub

    Private Sub Proceso_cancelar()
        ' Muestra la cuenta vigente, la que se leyó de NomPrm al iniciar.
        Exhibe_Cuenta(If(modCtaSub, ""))
        lblNom.Text = If(modNomCtaSub, "")
        ErrorProv.SetError(txtCc4, "")
        bolCuentaValida = False
        tbaPrincipal.Buttons(4).Enabled = False
        txtCc1.Focus()
    End Sub

    Private Sub Proceso_grabar()
        ' The flag is checked again here, so saving requires a successful validation whatever
        ' calls this.
        If Not bolCuentaValida Then Exit Sub
        Try
            cnnBD.ConnectionString = modstrcnnBDNom
            cnnBD.Open()
            cmdCuenta = New SqlCommand("UPDATE NomPrm SET NomPrm_CtaSub = @Cta, NomPrm_NomCtaSub = @Nom WHERE NomPrm_Cve = @Cve", cnnBD)
            cmdCuenta.Parameters.AddWithValue("@Cta", strCtaContab)
            cmdCuenta.Parameters.AddWithValue("@Nom", lblNom.Text.Trim)
            ' Only the NomPrm row keyed "0001" is updated.
            cmdCuenta.Parameters.AddWithValue("@Cve", "0001")
            cmdCuenta.ExecuteNonQuery()
            ' The module copies are updated so Proceso_cancelar shows the new account without
            ' rereading NomPrm.
            modCtaSub = strCtaContab
            modNomCtaSub = lblNom.Text.Trim
            ' strTipo and strActividad are set just before Registra_seguridad, which takes no
            ' arguments.
            strTipo = "M"
            strActividad = "Modificación: Cuenta de Subsidio para el Empleo, " & strCtaContab & ", " & modNomCtaSub
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCuenta.Dispose()
            cnnBD.Close()
        End Try
        ' Runs after both success and failure; after a failure the previous stored account is
        ' shown again.
        Proceso_cancelar()
    End Sub

End Class
