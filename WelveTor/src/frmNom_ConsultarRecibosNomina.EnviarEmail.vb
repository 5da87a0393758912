Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Net
Imports System.Net.Mail

Partial Public Class frmNom_ConsultarRecibosNomina
    Inherits System.Windows.Forms.Form

    ' Envía el recibo del empleado actual (mCveEmp, mFec, mEmp) a strEmail1 con el Pdf y el Xml timbrado
    ' que existan, usando el servidor Smtp de NomPrm (Leer_Parametros). bolInter indica si se envió.
    Private Sub Enviar_Email()
        bolInter = False
        strPath1 = mPathPdf & mCveEmp & " " & mFec & " " & mEmp & ".pdf"
        strPath2 = mPathCfd & mCveEmp & " " & mFec & " " & mEmp & ".xml"
        intSsl = CInt(Val(mPtoSmtp))
        If intSsl = 0 Then intSsl = 587
        bolSsl = (Trim(mSegSmtp) = "1")
        Try
            Using msgCorreo As New MailMessage(), smtCliente As New SmtpClient(Trim(mSvrSmtp), intSsl)
                msgCorreo.From = New MailAddress(Trim(mDeEmi))
                For Each strEmailX In Split(strEmail1, ";")
                    If strEmailX.Trim <> "" Then msgCorreo.To.Add(strEmailX.Trim)
                Next
                strEmail2 = Trim(mCopia)
                If strEmail2 <> "" Then msgCorreo.CC.Add(strEmail2)
                msgCorreo.Subject = If(Trim(mAsuEmi) = "", "Recibo de Nómina", Trim(mAsuEmi)) & " - " & mCveEmp & " " & mFec & " " & mEmp
                msgCorreo.Body = Trim(mMsgEmi)
                If File.Exists(strPath1) Then msgCorreo.Attachments.Add(New Attachment(strPath1))
                If File.Exists(strPath2) Then msgCorreo.Attachments.Add(New Attachment(strPath2))
                smtCliente.EnableSsl = bolSsl
                ' NomPrm_CveSmtp = "1": el servidor pide usuario (el emisor) y contraseña.
                If Trim(mCveSmtp) = "1" Then
                    smtCliente.Credentials = New NetworkCredential(Trim(mDeEmi), Trim(mPswEmi))
                End If
                smtCliente.Send(msgCorreo)
                bolInter = True
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message & Chr(13) & strEmail1, "Error al enviar correo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
