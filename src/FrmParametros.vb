''' <summary>
''' A form that shows settings from the session's INI file in text boxes, writes them back on
''' confirm, and tells its caller through inGrava whether anything was saved. LerParametros fills
''' the boxes when the form loads. The confirm button writes every field, sets bGravou, then closes
''' the form through the exit handler. The Closing handler copies bGravou into inGrava on every
''' close, so the caller reads it after the form is gone.
''' </summary>
Public Class FrmParametros
    ''' <summary>
    ''' True only when the confirm button ran during this showing of the form.
    ''' </summary>
    Public inGrava As Boolean
    Private bGravou As Boolean = False
    Private Sub FrmParametros_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Integer division centres the form in the working area; an area 1000 high and a form 400
        ' high give Top 300.
        Me.Top = (My.Computer.Screen.WorkingArea.Height \ 2) - (Me.Height \ 2)
        Me.Left = (My.Computer.Screen.WorkingArea.Width \ 2) - (Me.Width \ 2)
        ' KeyPreview lets the form's KeyDown handler see keys before the focused control does,
        ' which the Enter and Escape remapping needs.
        Me.KeyPreview = True

        LerParametros()
    End Sub
    ''' <summary>
    ''' Public, so it can be called again to reload the boxes from the file.
    ''' </summary>
    Public Sub LerParametros()
        Dim oIni As New Geral.ini
        oIni.FicheiroIni = mySession.FicheiroIni
        Tb_Pasta.Text = oIni.Ler("Diversos", "PastaXML", False)
        Tb_Doc.Text = oIni.Ler("Diversos", "DocENF", False)
        Tb_Serie.Text = oIni.Ler("Diversos", "SerieENF", False)
        Tb_Ano.Text = oIni.Ler("Diversos", "AnoENF", False)

        Tb_Remete.Text = oIni.Ler("EMAIL_Fornecedor", "Remetente", False)
        Tb_Para.Text = oIni.Ler("EMAIL_Fornecedor", "Para", False)
        Tb_Assunto.Text = oIni.Ler("EMAIL_Fornecedor", "Assunto", False)
        Tb_CC.Text = oIni.Ler("EMAIL_Fornecedor", "CC", False)
        Tb_BCC.Text = oIni.Ler("EMAIL_Fornecedor", "BCC", False)

        oIni = Nothing
    End Sub
    Private Sub FrmParametros_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter is suppressed and sent as Tab to move to the next field; Escape is sent as
        ' Shift+Tab to move back.
        If e.KeyData = Keys.Enter Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")
        If e.KeyData = Keys.Escape Then e.SuppressKeyPress = True : SendKeys.Send("+{TAB}")
    End Sub
    Private Sub Bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_sair.Click
        If bGravou = True Then
            inGrava = True
        Else
            inGrava = False
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs on every close, including the window's close box, so inGrava is also set when Bt_sair
    ''' is not used.
    ''' </summary>
    Private Sub FrmParametros_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bGravou = True Then
            inGrava = True
        Else
            inGrava = False
        End If
        e.Cancel = False
    End Sub
    Private Sub BtConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtConf.Click
        Dim oIni As New Geral.ini
        oIni.FicheiroIni = mySession.FicheiroIni

        ' Writes the same section and key pairs that LerParametros reads, so a reopened form shows
        ' these values.
        oIni.Escrever("Diversos", "DocENF", Tb_Doc.Text, False)
        oIni.Escrever("Diversos", "SerieENF", Tb_Serie.Text, False)
        oIni.Escrever("Diversos", "AnoENF", Tb_Ano.Text, False)
        oIni.Escrever("Diversos", "PastaXML", Tb_Pasta.Text, False)

        oIni.Escrever("EMAIL_Fornecedor", "Remetente", Tb_Remete.Text, False)
        oIni.Escrever("EMAIL_Fornecedor", "Para", Tb_Para.Text, False)
        oIni.Escrever("EMAIL_Fornecedor", "Assunto", Tb_Assunto.Text, False)
        oIni.Escrever("EMAIL_Fornecedor", "CC", Tb_CC.Text, False)
        oIni.Escrever("EMAIL_Fornecedor", "BCC", Tb_BCC.Text, False)

        oIni = Nothing

        ' This must be set before the exit call so that the close handlers record the save in
        ' inGrava.
        bGravou = True

        Bt_sair_Click(sender, e)
    End Sub
    Private Sub Bt_EMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_EMail.Click
        ' The mail settings form is modal, so this form waits until it closes.
        Dim frmEmail As New FrmConfigMail

        frmEmail.ShowDialog()
        ' A form shown with ShowDialog is only hidden when it closes.
        frmEmail.Dispose()

        frmEmail = Nothing
    End Sub
End Class
