Option Explicit On
Imports System.Data.SqlClient

Partial Public Class frmNom_ManEmail

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#Region " Declaraciones "
    ''' <summary>
    ''' Both the read and the update address the NomPrm row whose key is "0001", so this form only
    ''' ever edits that single row.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo 'Para mostrar el logotipo
    Private cnnBDNom As New SqlConnection
    Private cmdNom As New SqlCommand
    Private darNom As SqlDataReader
    Private strPrm As String
    Private strClave As String = "0001"
#End Region

    ''' <summary>
    ''' The logo is drawn first, then the stored values fill the controls before the form is shown.
    ''' </summary>
    Private Sub frmNom_ManEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Leer_Parametros()
    End Sub

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' Button index 1 saves and index 3 closes without saving; any other index does nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 1 'Grabar
                ' A blank server blocks the save and marks the field through the error provider;
                ' the mark is cleared once a server is entered.
                If txtSvr.Text.Trim = "" Then
                    Beep()
                    ErrorProv.SetError(txtSvr, "Este campo requiere información")
                    txtSvr.Focus()
                    Exit Sub
                End If
                ErrorProv.SetError(txtSvr, "")
                ' The change is logged and the form closed only when the save returns True, so
                ' after a failed update the form stays open with the user's input intact.
                If Grabar_parametros() Then
                    strTipo = "M"
                    strActividad = "Modificación: servidor Smtp, emisor y mensaje " & txtSvr.Text.Trim
                    Registra_seguridad()
                    Me.Close()
                End If
            Case 3 'Cancelar
                Me.Close()
        End Select
    End Sub

    Private Sub txtPto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPto.KeyPress
        ' Only digits and control keys such as Backspace get through when typing, which keeps the
        ' port box numeric.
        If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    'Lee de NomPrm las columnas que frmNom_MenuPrincipal.Leer_Parametros carga en las ordinales 64 a 72
    Private Sub Leer_Parametros()
        Try
            ' A new connection is built on each call because the Finally block disposes the
            ' previous one.
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            strPrm = "SELECT NomPrm_SvrSmtp, NomPrm_CveSmtp, NomPrm_SegSmtp, NomPrm_PtoSmtp, NomPrm_DeEmi, NomPrm_PswEmi, NomPrm_AsuEmi, NomPrm_MsgEmi, NomPrm_Copia FROM NomPrm WHERE NomPrm_Cve = @Cve"
            cmdNom = New SqlCommand(strPrm, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Cve", strClave)
            darNom = cmdNom.ExecuteReader()
            ' With no matching row the controls keep their designer values; the defaults below
            ' still apply.
            If darNom.Read() Then
                txtSvr.Text = Leer_Str(0)
                ' The two flags are stored as the text "1" or "0"; any other value, or NULL,
                ' leaves the box unchecked.
                chkCve.Checked = (Leer_Str(1) = "1")
                chkSeg.Checked = (Leer_Str(2) = "1")
                txtPto.Text = Leer_Str(3)
                txtDe.Text = Leer_Str(4)
                txtPsw.Text = Leer_Str(5)
                txtAsu.Text = Leer_Str(6)
                txtMsg.Text = Leer_Str(7)
                txtCop.Text = Leer_Str(8)
            End If
            ' These defaults also replace a NULL or blank column, so the server and port are never
            ' empty after loading.
            If txtSvr.Text = "" Then txtSvr.Text = "smtp.live.com"
            If txtPto.Text = "" Then txtPto.Text = "587"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' darNom is checked because the open or the query may fail before any reader exists.
            If Not darNom Is Nothing Then darNom.Close()
            cmdNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Function Leer_Str(ByVal intCol As Integer) As String
        ' NULL becomes an empty string, since GetString throws on DBNull.
        If darNom.IsDBNull(intCol) Then Return ""
        Return darNom.GetString(intCol).Trim
    End Function

    'Graba en NomPrm y actualiza los valores de Module1 que usa el envío de recibos
    Private Function Grabar_parametros() As Boolean
        Try
            cnnBDNom = New SqlConnection(modstrcnnBDNom)
            cnnBDNom.Open()
            strPrm = "UPDATE NomPrm SET NomPrm_SvrSmtp = @Svr, NomPrm_CveSmtp = @CveS, NomPrm_SegSmtp = @Seg, NomPrm_PtoSmtp = @Pto, NomPrm_DeEmi = @De, " & _
                     "NomPrm_PswEmi = @Psw, NomPrm_AsuEmi = @Asu, NomPrm_MsgEmi = @Msg, NomPrm_Copia = @Cop WHERE NomPrm_Cve = @Cve"
            cmdNom = New SqlCommand(strPrm, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Svr", txtSvr.Text.Trim)
            cmdNom.Parameters.AddWithValue("@CveS", IIf(chkCve.Checked, "1", "0"))
            cmdNom.Parameters.AddWithValue("@Seg", IIf(chkSeg.Checked, "1", "0"))
            cmdNom.Parameters.AddWithValue("@Pto", txtPto.Text.Trim)
            cmdNom.Parameters.AddWithValue("@De", txtDe.Text.Trim)
            cmdNom.Parameters.AddWithValue("@Psw", txtPsw.Text.Trim)
            cmdNom.Parameters.AddWithValue("@Asu", txtAsu.Text.Trim)
            ' The message is bound explicitly as SqlDbType.Text instead of the type AddWithValue
            ' would infer from the string.
            cmdNom.Parameters.Add("@Msg", SqlDbType.Text).Value = txtMsg.Text.Trim
            cmdNom.Parameters.AddWithValue("@Cop", txtCop.Text.Trim)
            cmdNom.Parameters.AddWithValue("@Cve", strClave)
            ' The affected row count is not checked, so an update that matches no row still counts
            ' as success.
            cmdNom.ExecuteNonQuery()
            ' The shared values are copied only after ExecuteNonQuery succeeds, using the same
            ' "1"/"0" encoding as the table, so a failed update leaves them unchanged.
            mSvrSmtp = txtSvr.Text.Trim
            mCveSmtp = IIf(chkCve.Checked, "1", "0")
            mSegSmtp = IIf(chkSeg.Checked, "1", "0")
            mPtoSmtp = txtPto.Text.Trim
            mDeEmi = txtDe.Text.Trim
            mPswEmi = txtPsw.Text.Trim
            mAsuEmi = txtAsu.Text.Trim
            mMsgEmi = txtMsg.Text.Trim
            mCopia = txtCop.Text.Trim
            Beep()
            Return True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Returning False keeps the form open; the Finally block still releases the command
            ' and connection.
            Return False
        Finally
            cmdNom.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Function
End Class
