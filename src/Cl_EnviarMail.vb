Imports System.Net
Imports System.Net.Mail

Public Class Cl_EnviarMail

    ''' <summary>
    ''' Sends Body as HTML with the file Anexo attached, over Server:Porta, with SSL when SSl is
    ''' "True" and with User/Pass as credentials when User is filled. Any failure is left in sErro.
    ''' </summary>
    Public Sub Enviar(ByVal Remetente As String, ByVal Para As String, ByVal Assunto As String, ByVal Body As String, ByVal Cc As String, ByVal BCc As String, ByRef sErro As String, ByVal User As String, ByVal Pass As String, ByVal Porta As String, ByVal Server As String, ByVal Anexo As String, ByVal SSl As String)
        Try
            ' Each is disposed, so the file Anexo is closed again after sending.
            Using oMail As New MailMessage(Remetente, Para, Assunto, Body), oAnexo As New Attachment(Anexo), oSmtp As New SmtpClient(Server, Porta)
                oMail.IsBodyHtml = True
                If Cc > "" Then oMail.CC.Add(Cc)
                If BCc > "" Then oMail.Bcc.Add(BCc)
                oMail.Attachments.Add(oAnexo)

                oSmtp.EnableSsl = (UCase(SSl) = "TRUE")
                If User > "" Then oSmtp.Credentials = New NetworkCredential(User, Pass)

                oSmtp.Send(oMail)
            End Using
        Catch ex As Exception
            sErro = ex.GetBaseException.Message
        End Try
    End Sub

End Class
