Imports System.Xml.Linq

Public Class ExportarTestes
    ''' <summary>
    ''' Fills the connection dialog's boxes in the order it creates them (Servidor, Username,
    ''' Password, Empresa) and then confirms the dialog.
    ''' </summary>
    Private Shared ReadOnly PreencherLigacao As Action(Of Form) =
        Sub(f)
            Dim Caixas = f.Controls.OfType(Of TextBox).ToList
            Caixas(0).Text = "localhost"
            Caixas(1).Text = "galdalio"
            Caixas(2).Text = "galdalio"
            Caixas(3).Text = "xmlgaldalio_teste"
            CType(f.AcceptButton, Button).PerformClick()
        End Sub

    <Fact>
    Sub LigaBD_JuntaAsDefinicoesASessao()
        SoNumHomeTemporario()
        ' Deleting the folder removes the settings file, so LigaBD finds no section SQL and must
        ' open the connection dialog.
        If Directory.Exists(Lorveno) Then Directory.Delete(Lorveno, True)
        Dim frm = NovoExportar()

        ' Without a settings file, the connection dialog asks for them.
        Assert.Single(Responder(Sub() Invocar(frm, "LigaBD", False), PreencherLigacao))
        Assert.True(Directory.Exists(Lorveno))
        Assert.Equal(Isi, mySession.FicheiroIni.Replace("\", "/"))
        Assert.Equal("galdalio", mySession.SqlUser)
        Assert.Equal("xmlgaldalio_teste", mySession.NomeBaseDados)
        ' Reading Empresa through Cl_Dados proves that the connection string left in the session
        ' works against the test database.
        Assert.Equal(1, New Cl_Dados().LerEmpresa().Rows.Count)

        ' With all four keys it does not open; with one empty it opens again.
        Assert.Empty(Responder(Sub() Invocar(frm, "LigaBD", False)))
        ' Emptying just one of the four keys is enough to make LigaBD ask again, and the dialog's
        ' answer restores the value.
        Gravar("SQL", "Empresa", "")
        Assert.Single(Responder(Sub() Invocar(frm, "LigaBD", False), PreencherLigacao))
        Assert.Equal("xmlgaldalio_teste", mySession.NomeBaseDados)
    End Sub

    <Fact>
    Sub Carregar_MostraAsLinhasDoDocumento()
        Dim frm = Preparar()

        ' No dialog opens at all, because an existing document loads without any message.
        Assert.Empty(Carregar(frm, "1"))

        Dim Registos = frm.Grid.Table.Records
        ' Records read the bound rows in table order, so this checks the ORDER BY Linha in
        ' Cl_Dados.
        Assert.Equal({"ART001", "ART002", "ART003"}, Enumerable.Range(0, Registos.Count).Select(Function(i) CStr(Registos(i).GetValue("Artigo"))))
        Assert.Equal({"Artigo", "Cód.Barras", "Designação Artigo", "Quant.", "Pr.Unit.", "Valor Líq."},
                     frm.Grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText))
        ' 1250 is shown with two decimals, and the expected text takes its group separator from
        ' the current culture.
        Assert.Equal("1" & Globalization.NumberFormatInfo.CurrentInfo.NumberGroupSeparator & "250,00", frm.Tb_ValorLiq.Text)
        Assert.Equal("30/11/2026", frm.Tb_Data.Text)
        Assert.True(frm.BtConf.Enabled)
        ' A loaded document enables BtConf and disables Bt_Param until the form is cleared.
        Assert.False(frm.Bt_Param.Enabled)
    End Sub

    <Theory>
    <InlineData("99")>
    <InlineData("")>
    Sub Carregar_DocumentoInexistente(ByVal sNumero As String)
        Dim frm = Preparar()

        ' Ok closes the single message box, and Single also fails if more than one dialog opened.
        Assert.Contains("Documento não existente!", Carregar(frm, sNumero, Ok).Single)
        Assert.False(frm.BtConf.Enabled)
    End Sub

    <Fact>
    Sub Cancelar_LimpaODocumentoCarregado()
        Dim frm = Preparar()
        Carregar(frm, "1")

        ' Cancelling restores the state Limpar leaves: an empty number, the document type ENF from
        ' the settings, BtConf off and Bt_Param on.
        Clicar(frm, "btCancGerar_Click")

        Assert.Equal("", frm.Tb_NoDoc.Text)
        Assert.Equal("", frm.Tb_ValorLiq.Text)
        Assert.Equal("ENF", frm.Tb_TpDoc.Text)
        Assert.False(frm.BtConf.Enabled)
        Assert.True(frm.Bt_Param.Enabled)
    End Sub

    <Fact>
    Sub Confirmar_EscreveOXmlDaEncomenda()
        Dim frm = Preparar()
        ' The file name joins the document type, year, series and number. Deleting it first makes
        ' sure the file read below is the one this export wrote.
        Dim sFicheiro = PastaXML & "GALDALIO_ENF_2026_A_1.xml"
        File.Delete(sFicheiro)
        Carregar(frm, "1")

        ' Nao declines the e-mail question, so nothing is sent over SMTP and that question is the
        ' only dialog.
        Assert.Contains("Pretende enviar eMail", Clicar(frm, "BtConf_Click", Nao).Single)

        Dim Pedido = XDocument.Load(sFicheiro).Root
        Dim Cab = Pedido.Element("cabecera")
        Assert.Equal("A-1", Cab.Element("n_pedido").Value)
        Assert.Equal("20261130", Cab.Element("fecha_pedido").Value)
        Assert.Equal("Entregar de manhã", Cab.Element("comentario_pedido").Value)
        Assert.Equal("Empresa Teste, Lda", Cab.Element("comprador").Element("nombre").Value)
        Assert.Equal("8400000000001", Cab.Element("proveedor").Element("gln").Value)
        ' Amounts use a point as the decimal separator, whatever the machine's culture.
        Assert.Equal("1250.00", Cab.Element("importe").Value)

        Dim Linhas = Pedido.Element("lineas").Elements("linea").ToList
        Dim Valor = Function(l As Integer, Grupo As String, Campo As String) Linhas(l).Element(Grupo).Element(Campo).Value
        Assert.Equal({"1", "2", "3"}, Linhas.Select(Function(l) l.Element("producto").Element("numero_linea").Value))
        Assert.Equal({"ART001", "ART002", "ART003"}, Linhas.Select(Function(l) l.Element("producto").Element("referencia").Value))
        ' The second line has no barcode, and its ean element is written empty rather than left
        ' out.
        Assert.Equal("", Valor(1, "producto", "ean"))
        ' neto_unitario is ValorLiq / Qtd; bruto_linea adds the discount back.
        Assert.Equal(22.5D, Decimal.Parse(Valor(0, "precios", "neto_unitario"), Globalization.CultureInfo.InvariantCulture))
        Assert.Equal(100D, Decimal.Parse(Valor(0, "precios", "bruto_linea"), Globalization.CultureInfo.InvariantCulture))
        Assert.Equal(0.5D, Decimal.Parse(Valor(1, "precios", "neto_unitario"), Globalization.CultureInfo.InvariantCulture))
        ' A line discount fills its group; a line without one leaves it empty.
        Assert.Equal({"A", "10.00", "10.00"}, Linhas(0).Element("cargos_descuentos_linea").Elements.Select(Function(e) e.Value))
        Assert.Equal({"", "", ""}, Linhas(1).Element("cargos_descuentos_linea").Elements.Select(Function(e) e.Value))

        ' The export clears the form.
        Assert.Equal("", frm.Tb_NoDoc.Text)
        Assert.False(frm.BtConf.Enabled)

        ' A header without observations and a line of quantity zero.
        Carregar(frm, "2")
        Clicar(frm, "BtConf_Click", Nao)
        Pedido = XDocument.Load(PastaXML & "GALDALIO_ENF_2026_A_2.xml").Root
        Assert.Equal("", Pedido.Element("cabecera").Element("comentario_pedido").Value)
        ' The line of quantity zero gets a net unit price of 0 instead of a division by zero,
        ' while the other line gives 10.
        Assert.Equal({"10", "0"}, Pedido.Element("lineas").Elements("linea").Select(Function(l) l.Element("precios").Element("neto_unitario").Value))
    End Sub
End Class
