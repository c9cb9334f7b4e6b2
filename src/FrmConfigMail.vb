''' <summary>
''' Edits the SMTP settings that FrmExportar.EnviaMail reads from the session's settings file, so
''' mySession.FicheiroIni must already be set when the form opens. Load centres the form and fills
''' the boxes from section SMTP. Confirmar writes the same five keys back and closes, while Sair
''' closes without writing.
''' </summary>
Public Class FrmConfigMail
    Private Sub FrmConfigMail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Integer division centres the form in the screen's working area, which leaves out the
        ' taskbar.
        Me.Top = (My.Computer.Screen.WorkingArea.Height \ 2) - (Me.Height \ 2)
        Me.Left = (My.Computer.Screen.WorkingArea.Width \ 2) - (Me.Width \ 2)
        Me.KeyPreview = True

        LerParametros()
    End Sub
    ''' <summary>
    ''' Section SMTP holds the keys FrmExportar.EnviaMail reads. The password is stored encrypted.
    ''' </summary>
    Private Sub LerParametros()
        Dim oIni As New Geral.ini
        oIni.FicheiroIni = mySession.FicheiroIni
        Tb_Servidor.Text = oIni.Ler("SMTP", "Servidor", False)
        Tb_Porta.Text = oIni.Ler("SMTP", "Porta", False)
        Ck_SSL.Checked = (UCase(oIni.Ler("SMTP", "ssl", False)) = "TRUE")
        Tb_Emissor.Text = oIni.Ler("SMTP", "emailEmissor", False)
        ' True decrypts the stored password, and BtConf writes it with True as well, so the two
        ' calls must change together.
        Tb_Password.Text = oIni.Ler("SMTP", "Password", True)

        oIni = Nothing
    End Sub
    Private Sub FrmConfigMail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter moves to the next control and Escape to the previous one, and neither closes the
        ' form. KeyPreview, set in Load, lets the form see these keys before the focused control
        ' does.
        If e.KeyData = Keys.Enter Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")
        If e.KeyData = Keys.Escape Then e.SuppressKeyPress = True : SendKeys.Send("+{TAB}")
    End Sub
    Private Sub Bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_sair.Click
        Me.Close()
    End Sub
    Private Sub BtConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtConf.Click
        Dim oIni As New Geral.ini
        oIni.FicheiroIni = mySession.FicheiroIni

        oIni.Escrever("SMTP", "Servidor", Tb_Servidor.Text, False)
        oIni.Escrever("SMTP", "Porta", Tb_Porta.Text, False)
        ' Boolean.ToString writes True or False, which LerParametros reads back through UCase, so
        ' the letter case does not matter.
        oIni.Escrever("SMTP", "ssl", Ck_SSL.Checked.ToString, False)
        oIni.Escrever("SMTP", "emailEmissor", Tb_Emissor.Text, False)
        oIni.Escrever("SMTP", "Password", Tb_Password.Text, True)

        oIni = Nothing

        Me.Close()
    End Sub
End Class
