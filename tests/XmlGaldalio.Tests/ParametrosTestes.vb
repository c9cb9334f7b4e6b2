''' <summary>
''' Tests that the settings typed into FrmParametros and FrmConfigMail are saved and read back. Each
''' test first calls Preparar, then uses Clicar to run a button handler that opens a dialog, and
''' fills in that dialog through the callback. The first test checks three things: Confirmar stores
''' all nine fields, FrmExportar picks up the document type, series and year, and Sair stores
''' nothing. The second test checks that the SMTP password is stored encrypted and that a reopened
''' FrmConfigMail shows it decrypted.
''' </summary>
Public Class ParametrosTestes
    <Fact>
    Sub Parametros_ConfirmadosVoltamAoReabrir()
        Dim frm = Preparar()

        Clicar(frm, "Bt_Param_Click",
               Sub(f)
                   Dim p = CType(f, FrmParametros)
                   p.Tb_Doc.Text = "ENC" : p.Tb_Serie.Text = "B" : p.Tb_Ano.Text = "2027" : p.Tb_Pasta.Text = "/srv/xml/"
                   p.Tb_Remete.Text = "r@empresa.pt" : p.Tb_Para.Text = "p@fornecedor.pt" : p.Tb_Assunto.Text = "Pedido"
                   p.Tb_CC.Text = "c@empresa.pt" : p.Tb_BCC.Text = "b@empresa.pt"
                   ' Only pressing BtConf writes the values, which Sair below must not do.
                   p.BtConf.PerformClick()
               End Sub)

        ' FrmExportar rereads them and clears.
        Assert.Equal({"ENC", "B", "2027"}, {frm.Tb_TpDoc.Text, frm.Tb_Serie.Text, frm.Tb_Ano.Text})

        ' Sair without Confirmar saves nothing and leaves FrmExportar as it was.
        Clicar(frm, "Bt_Param_Click",
               Sub(f)
                   CType(f, FrmParametros).Tb_Doc.Text = "XXX"
                   ' The unsaved XXX must reach neither the stored settings nor FrmExportar.
                   CType(f, FrmParametros).Bt_sair.PerformClick()
               End Sub)
        Assert.Equal("ENC", frm.Tb_TpDoc.Text)

        ' A fresh instance proves the values come from storage and not from the earlier dialog.
        Dim Reaberto As New FrmParametros
        Reaberto.LerParametros()
        With Reaberto
            Assert.Equal({"ENC", "B", "2027", "/srv/xml/", "r@empresa.pt", "p@fornecedor.pt", "Pedido", "c@empresa.pt", "b@empresa.pt"},
                         {.Tb_Doc.Text, .Tb_Serie.Text, .Tb_Ano.Text, .Tb_Pasta.Text, .Tb_Remete.Text, .Tb_Para.Text, .Tb_Assunto.Text, .Tb_CC.Text, .Tb_BCC.Text})
        End With
    End Sub

    <Fact>
    Sub ConfigMail_GuardaAPasswordEncriptada()
        Preparar()

        ' FrmParametros' e-mail button opens FrmConfigMail.
        Clicar(New FrmParametros, "Bt_EMail_Click",
               Sub(f)
                   Dim c = CType(f, FrmConfigMail)
                   c.Tb_Servidor.Text = "smtp.empresa.pt" : c.Tb_Porta.Text = "587" : c.Ck_SSL.Checked = True
                   c.Tb_Emissor.Text = "envio@empresa.pt" : c.Tb_Password.Text = "S3gredo!"
                   c.BtConf.PerformClick()
               End Sub)

        ' The file holds no plain password; EnviaMail's Desencripta gets it back.
        Assert.DoesNotContain("S3gredo!", File.ReadAllText(Isi))
        Dim oIni As New Geral.ini With {.FicheiroIni = Isi}
        ' Ler returns the stored cipher text, and Desencripta turns it back into the typed
        ' password.
        Assert.Equal("S3gredo!", New Geral.Base().Desencripta(oIni.Ler("SMTP", "Password")))

        Dim Lidos As String() = Nothing
        Clicar(New FrmParametros, "Bt_EMail_Click",
               Sub(f)
                   Dim c = CType(f, FrmConfigMail)
                   ' The values are captured before Sair closes the dialog, and Ck_SSL is compared
                   ' as the string "True".
                   Lidos = {c.Tb_Servidor.Text, c.Tb_Porta.Text, c.Ck_SSL.Checked.ToString, c.Tb_Emissor.Text, c.Tb_Password.Text}
                   c.Bt_sair.PerformClick()
               End Sub)
        Assert.Equal({"smtp.empresa.pt", "587", "True", "envio@empresa.pt", "S3gredo!"}, Lidos)
    End Sub
End Class
