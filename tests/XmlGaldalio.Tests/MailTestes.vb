Imports System.Net
Imports System.Net.Sockets

Public Class MailTestes
    ' The message with this subject that the SMTP sink of .ci/test kept in its maildir.
    Private Shared Function Recebido(ByVal sAssunto As String) As String
        ' Only the "new" subfolder of the maildir named by CAIXA_CORREIO is scanned.
        Dim Caixa = Path.Combine(Environment.GetEnvironmentVariable("CAIXA_CORREIO"), "new")
        ' Polls up to 50 times with 200 ms pauses, about 10 seconds in all, so a message that
        ' lands late is still found.
        For i = 1 To 50
            ' A folder that does not exist yet counts as empty for that pass instead of throwing.
            For Each sFicheiro In If(Directory.Exists(Caixa), Directory.GetFiles(Caixa), {})
                Dim sMail = File.ReadAllText(sFicheiro)
                ' Matching on the unique subject lets each run find its own message among older
                ' files in the same folder.
                If sMail.Contains("Subject: " & sAssunto) Then Return sMail
            Next
            Threading.Thread.Sleep(200)
        Next
        ' An empty string after the wait makes the Contains asserts fail rather than the test
        ' hanging.
        Return ""
    End Function

    <Theory>
    <InlineData("compras@fornecedor.es", "compras@fornecedor.es")>
    <InlineData("", "vendas@fornecedor.es")>
    Sub Confirmar_EnviaOXmlAoFornecedor(ByVal sPara As String, ByVal sDestino As String)
        Dim frm = Preparar(sPara)
        ' A fresh GUID keeps the two data rows and earlier runs from matching each other's mail.
        Dim sAssunto = "Encomenda " & Guid.NewGuid.ToString("N")
        Gravar("EMAIL_Fornecedor", "Assunto", sAssunto)
        Carregar(frm, "1")

        Assert.Single(Clicar(frm, "BtConf_Click", Sim))

        Dim sMail = Recebido(sAssunto)
        Assert.Contains("To: " & sDestino, sMail)
        Assert.Contains("Cc: cc@empresa.pt", sMail)
        ' The Bcc address appears in no header, so it is checked through this envelope list, in
        ' To, Cc, Bcc order.
        Assert.Contains("X-RcptTo: " & sDestino & ", cc@empresa.pt, bcc@empresa.pt", sMail)
        Assert.Contains("text/html", sMail)
        Assert.Contains("GALDALIO_ENF_2026_A_1.xml", sMail)
    End Sub

    <Fact>
    Sub Confirmar_SemEnderecoNaoEnvia()
        Dim frm = Preparar()
        Carregar(frm, "2")

        ' Sim answers the confirmation and Ok the warning, and the warning is expected as the
        ' second text.
        Dim Textos = Clicar(frm, "BtConf_Click", Sim, Ok)

        Assert.Contains("Não existe endereço de eMail associado ao Fornecedor!", Textos(1))
    End Sub

    <Fact>
    Sub EnviaMail_MostraOErro()
        Preparar("compras@fornecedor.es")
        ' A port where nothing listens.
        Dim Livre As New TcpListener(IPAddress.Loopback, 0)
        Livre.Start()
        Gravar("SMTP", "Porta", CStr(CType(Livre.LocalEndpoint, IPEndPoint).Port))
        Livre.Stop()

        Dim Textos = Responder(Sub() NovoExportar().EnviaMail(Isi), Ok)

        Assert.Contains("Erro ao enviar eMail!", Textos.Single)
    End Sub

    <Fact>
    Sub ModeloHTML_E_TransformaEmHtml()
        Dim frm As New FrmExportar
        Dim sModelo = Path.GetTempFileName
        File.WriteAllLines(sModelo, {"<link href=""@css@"">", "<BODY>", "<img src=""@Assinatura.png@"">", "<p>Anexo</p>"})

        ' Worked case: @css@ becomes css/minimal-table.css, @Assinatura.png@ becomes
        ' css/Assinatura.png, and the <BODY> line is replaced by the table, with the lines joined
        ' with no separator.
        Assert.Equal("<link href=""css/minimal-table.css""><table/><img src=""css/Assinatura.png""><p>Anexo</p>", frm.LerModeloHTML(sModelo, "<table/>", "css/"))
        Assert.Contains("Segue em anexo", frm.LerModeloHTML(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mapas", "ModeloMail_XML.html"), "", ""))
        ' Accented letters and º become named entities, while the existing &amp; and the <b> tag
        ' pass through unchanged.
        Assert.Equal("A&ccedil;&atilde;o n.&ordm; 1 &amp; <b>", frm.TransformaEmHtml("Ação n.º 1 &amp; <b>"))
    End Sub
End Class
