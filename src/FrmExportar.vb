' Loads a stored order by document type, year, series and number, shows its lines in a read-only
' Syncfusion grouping grid, and on Confirmar writes one XML order file into the configured folder,
' then offers to email it. At load the licence is checked, the settings file and connection are
' prepared, parameters and the company row are read, and the form is reset, in that order; the
' licence check and the connection setup can end the application. Form-level fields carry state
' between the steps. Bt_Carga_Click fills the header, lines and supplier tables and is the only
' place that enables Confirmar. BtConf_Click and EnviaMail read those tables and the parameters,
' and every way out resets the form through Limpar.
Option Explicit On

Imports System.Text
Imports System.IO
Imports System.Linq
Imports Syncfusion.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping


Public Class FrmExportar

    ''' <summary>
    ''' Base name of the settings file, set first in the Load handler because LigaBD builds the file
    ''' path from it.
    ''' </summary>
    Dim sFicheiroisi As String
    Dim sPercurso As String
    ''' <summary>
    ''' Passed to LigaBD; when True the connection setup dialog runs even if the settings file
    ''' already holds all four connection keys.
    ''' </summary>
    Dim bPedeBD As Boolean
    ''' <summary>
    ''' Every database read in this form goes through this one instance: header, lines, supplier and
    ''' company.
    ''' </summary>
    Dim oDados As New Cl_Dados

    ''' <summary>
    ''' Default document type, series and year for the key boxes, plus the XML output folder and the
    ''' fixed email recipient, all filled by LerParametros and read by Limpar, BtConf_Click and the
    ''' email prompt.
    ''' </summary>
    Dim sTpDocENF As String
    Dim sSerieENF As String
    Dim iAnoENF As Int16
    Dim sPastaXML As String
    Dim sPara As String


    ''' <summary>
    ''' Filled by Bt_Carga_Click (header, lines, supplier) and LerEmpresa (company), then read row 0
    ''' at a time by BtConf_Click and EnviaMail.
    ''' </summary>
    Dim myDtCab As DataTable
    Dim myDtLin As DataTable
    Dim myDtEmpresa As DataTable
    Dim myDtForn As DataTable


    ''' <summary>
    ''' Filled by Licenciamento before anything else runs, and shown in the labels at the end of the
    ''' Load handler.
    ''' </summary>
    Dim sVersaoAPP As String
    Dim sLicenciamento As String
    Dim dDataValidade As Date

    ''' <summary>
    ''' The order of calls matters: LigaBD needs sFicheiroisi, LerParametros needs
    ''' mySession.FicheiroIni from LigaBD, and Limpar copies the defaults LerParametros has just
    ''' read.
    ''' </summary>
    Private Sub FrmExportar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        sFicheiroisi = "XmlGaldalio"

        ' Centres the form in the screen working area with integer division; a 1040-pixel working
        ' height and a 600-pixel form give Top = 520 - 300 = 220.
        Me.Top = My.Computer.Screen.WorkingArea.Height \ 2 - Me.Height \ 2
        Me.Left = My.Computer.Screen.WorkingArea.Width \ 2 - Me.Width \ 2

        Licenciamento()

        LigaBD(bPedeBD)

        LerParametros()

        LerEmpresa()

        Limpar()


        ' With KeyPreview on, the form's KeyDown sees Enter and Escape before the focused control
        ' does.
        Me.KeyPreview = True

        Label6.Text = "Licenciado a: " & sLicenciamento
        Label7.Text = "Versão: " & My.Application.Info.Version.ToString
        Label8.Text = "Validade: " & Format(dDataValidade, "dd-MM-yyyy")
    End Sub

    ''' <summary>
    ''' Clears the loaded values and puts the configured type, series and year back into the key
    ''' boxes, so the user usually types only the number.
    ''' </summary>
    Public Sub Limpar()


        ' Each assignment to a key box also raises Tb_Chave_TextChanged, which disables Confirmar
        ' as well.
        Tb_NoDoc.Text = ""
        Tb_TpDoc.Text = sTpDocENF
        Tb_Serie.Text = sSerieENF
        ' Int16 is converted to text implicitly; the year box holds whatever LerParametros
        ' produced.
        Tb_Ano.Text = iAnoENF
        Tb_ValorLiq.Text = ""
        Tb_Data.Text = ""
        Dtp_Entrega.Value = Now

        ' Parameters and email setup are available only while no document is loaded;
        ' Bt_Carga_Click turns them off and this turns them back on.
        Bt_Param.Enabled = True
        Bt_EMail.Enabled = True
        BtConf.Enabled = False
        Grid.Visible = False

        Tb_NoDoc.Select()

    End Sub

    ''' <summary>
    ''' Header and lines are read with the same four key values, and both must return rows before
    ''' the grid is shown and Confirmar enabled; either empty result gives the same message and the
    ''' same reset of buttons.
    ''' </summary>
    Private Sub Bt_Carga_Click(sender As Object, e As EventArgs) Handles Bt_Carga.Click
        myDtCab = oDados.LerDocumento_Cab(Tb_TpDoc.Text, Tb_Ano.Text, Tb_Serie.Text, TransformaEmLong(Tb_NoDoc.Text))

        If myDtCab.Rows.Count > 0 Then


            myDtLin = oDados.LerDocumento_Lin(Tb_TpDoc.Text, Tb_Ano.Text, Tb_Serie.Text, TransformaEmLong(Tb_NoDoc.Text))
            If myDtLin.Rows.Count > 0 Then

                ' All three flags are False, so the loaded lines can't be edited, added or removed
                ' before export.
                ActGrelha(Grid, False, False, False)
                ActGrelhaCampos(myDtLin)

                Bt_Param.Enabled = False
                BtConf.Enabled = True
                Bt_EMail.Enabled = False

                Grid.Visible = True

                'Valor Liquido
                Dim dValorLiq As Decimal

                ' The net total is the sum of the four header base columns, e.g. 1000.00 + 250.505
                ' + 0 + 0 = 1250.505, which Math.Round turns into 1250.50 because it rounds a
                ' midpoint to the even digit.
                dValorLiq = myDtCab.Rows(0)("Base1Ori") + myDtCab.Rows(0)("Base2Ori") + myDtCab.Rows(0)("Base3Ori") + myDtCab.Rows(0)("Base4Ori")

                dValorLiq = Math.Round(dValorLiq, 2)
                ' The "n2" text follows the current culture, e.g. 1,250.50 or 1.250,50;
                ' BtConf_Click strips it back to a plain number for the XML total.
                Tb_ValorLiq.Text = dValorLiq.ToString("n2")

                ' The date is converted to text in the current culture's format; BtConf_Click
                ' later cuts this text by character position to build fecha_pedido.
                Tb_Data.Text = myDtCab.Rows(0)("Data")


                ' The supplier is looked up by the header's Terceiro value; BtConf_Click and
                ' EnviaMail read row 0 of this table.
                myDtForn = oDados.LerFornecedor(myDtCab.Rows(0)("Terceiro"))

            Else
                MsgBox("Documento não existente!", MsgBoxStyle.Information, "XML Jácome")
                Bt_Param.Enabled = True
                BtConf.Enabled = False
                Bt_EMail.Enabled = True
                Grid.Visible = False
            End If

        Else
            MsgBox("Documento não existente!", MsgBoxStyle.Information, "XML Jácome")
            Bt_Param.Enabled = True
            BtConf.Enabled = False
            Bt_EMail.Enabled = True
            Grid.Visible = False
        End If

    End Sub

    ' Editing the type, year, series or number after Carregar disables Confirmar until the document
    ' is loaded again, so the file name and n_pedido always name the lines in the grid.
    Private Sub Tb_Chave_TextChanged(sender As Object, e As EventArgs) Handles Tb_TpDoc.TextChanged, Tb_Ano.TextChanged, Tb_Serie.TextChanged, Tb_NoDoc.TextChanged
        BtConf.Enabled = False
    End Sub


    ''' <summary>
    ''' Enter moves focus forward and Escape moves it back, like Tab and Shift+Tab; SuppressKeyPress
    ''' stops the original key from reaching the focused control.
    ''' </summary>
    Private Sub FrmExportar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Enter
        If e.KeyData = Keys.Enter Then
            e.SuppressKeyPress = True
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If

        'Escape
        If e.KeyData = Keys.Escape Then
            e.SuppressKeyPress = True
            System.Windows.Forms.SendKeys.Send("+{TAB}")
        End If

    End Sub

    ''' <summary>
    ''' Ensures the Lorveno folder under the user profile and the XmlGaldalio.isi settings file
    ''' exist, then copies the connection details into mySession. When Ligacaodados_Criar returns
    ''' False, End terminates the whole application at once.
    ''' </summary>
    Private Sub LigaBD(ByVal bPedeBD As Boolean)
        ' These locals are passed to LigacaoBaseDados and copied into mySession only when that
        ' call returns True.
        Dim cFicheiroIsi As String = String.Empty

        Dim sBDServidor As String = String.Empty
        Dim sBDNome As String = String.Empty
        Dim sBDUser As String = String.Empty
        Dim sBDPassword As String = String.Empty
        Dim sConnString As String = String.Empty

        Me.KeyPreview = True

        Dim oBas As New Geral.Base


        'Confirma se a directoria existe se nao cria
        oBas.Directoria_Criar(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "\Lorveno")

        oBas = Nothing

        cFicheiroIsi = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "\Lorveno\" & sFicheiroisi & ".isi"

        ' A new session replaces any earlier one; LerParametros and EnviaMail later read the
        ' settings file path from it.
        mySession = New cl_sessao

        mySession.FicheiroIni = cFicheiroIsi

        Dim BDEncrypt As New Geral.ini
        BDEncrypt.FicheiroIni = cFicheiroIsi

        ' Three cases: a missing settings file always opens the connection setup; an existing file
        ' opens it only when a key is empty and bPedeBD is False; bPedeBD True opens it every
        ' time.
        If Not System.IO.File.Exists(mySession.FicheiroIni) Then

            Dim oBase As New Geral.Base

            If Not oBase.Ligacaodados_Criar(mySession.FicheiroIni) Then
                oBase = Nothing
                End
            End If

        Else
            If Not bPedeBD Then

                ' Or, not OrElse, is used, so all four keys are read from the file on every check.
                If BDEncrypt.Ler("SQL", "Servidor") = "" Or BDEncrypt.Ler("Sql", "Username") = "" Or BDEncrypt.Ler("Sql", "Password") = "" Or BDEncrypt.Ler("Sql", "Empresa") = "" Then
                    Dim oBase As New Geral.Base

                    If Not oBase.Ligacaodados_Criar(mySession.FicheiroIni) Then
                        oBase = Nothing
                        End
                    End If
                End If
            Else
                Dim oBase As New Geral.Base

                If Not oBase.Ligacaodados_Criar(mySession.FicheiroIni) Then
                    oBase = Nothing
                    End
                End If
            End If
        End If

        Dim ocBase As New Geral.Base

        ' When LigacaoBaseDados returns False, mySession keeps only the settings file path and no
        ' message is shown here.
        If ocBase.LigacaoBaseDados(sConnString, sBDServidor, sBDUser, sBDPassword, sBDNome, mySession.FicheiroIni) Then

            With mySession
                .ConnectionString = sConnString
                .Servidor = sBDServidor
                .SqlUser = sBDUser
                .SqlPassword = sBDPassword
                .NomeBaseDados = sBDNome
                .FicheiroIni = cFicheiroIsi
            End With

        End If

        ocBase = Nothing

    End Sub

    ''' <summary>
    ''' Applies the shared grid look and the permission flags; the caller decides whether rows may
    ''' be added, removed or edited.
    ''' </summary>
    Public Sub ActGrelha(ByVal Grelha As GridGroupingControl, ByVal bPodeAdicionar As Boolean, ByVal bPodeApagar As Boolean, ByVal bPodeEditar As Boolean)
        With Grelha
            .GridVisualStyles = Syncfusion.Windows.Forms.GridVisualStyles.Office2016Colorful
            .EnableAutoSize = True

            .Table.DefaultRecordRowHeight = 20
            .Table.DefaultColumnHeaderRowHeight = 20

            .AllowedOptimizations = EngineOptimizations.DisableCounters


            ' Sorting is off, so Grid.Table.Records keeps the order of the lines table, which is
            ' the order BtConf_Click numbers the XML lines in.
            .TableOptions.AllowSortColumns = False


            ' One row at a time can be selected, shown in the selection colour.
            .TableOptions.ListBoxSelectionMode = SelectionMode.One
            .TableOptions.ListBoxSelectionColorOptions = GridListBoxSelectionColorOptions.ApplySelectionColor


            .TableDescriptor.AllowEdit = bPodeEditar
            .TableDescriptor.AllowNew = bPodeAdicionar
            .TableDescriptor.AllowRemove = bPodeApagar

            .TopLevelGroupOptions.ShowCaption = False

            .BorderStyle = BorderStyle.None

        End With
    End Sub

    ''' <summary>
    ''' Binds the lines table and sets width, caption, alignment and read-only for each column by
    ''' name, so every named column must exist in the table or the lookup fails.
    ''' </summary>
    Public Sub ActGrelhaCampos(ByVal DtTemp As DataTable)
        With Grid
            ' Clearing the data source first makes the grid rebind to the new table on each load.
            .DataSource = Nothing
            .DataSource = DtTemp

            .TableOptions.AllowSelection = GridSelectionFlags.Row Or GridSelectionFlags.AlphaBlend

            .TableModel.Options.AlphaBlendSelectionColor = Color.Violet

            .TopLevelGroupOptions.ShowCaption = False

            .TableDescriptor.Columns("Artigo").Width = 150
            .TableDescriptor.Columns("Artigo").HeaderText = "Artigo"
            .TableDescriptor.Columns("Artigo").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("Artigo").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            .TableDescriptor.Columns("Artigo").ReadOnly = True

            .TableDescriptor.Columns("Barras").Width = 150
            .TableDescriptor.Columns("Barras").HeaderText = "Cód.Barras"
            .TableDescriptor.Columns("Barras").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("Barras").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            .TableDescriptor.Columns("Barras").ReadOnly = True


            .TableDescriptor.Columns("Nome").Width = 390
            .TableDescriptor.Columns("Nome").HeaderText = "Designação Artigo"
            .TableDescriptor.Columns("Nome").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("Nome").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            .TableDescriptor.Columns("Nome").ReadOnly = True

            .TableDescriptor.Columns("Qtd").Width = 90
            .TableDescriptor.Columns("Qtd").HeaderText = "Quant."
            .TableDescriptor.Columns("Qtd").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Right
            .TableDescriptor.Columns("Qtd").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            ' The format has three sections: positive values use the first, the empty second
            ' section leaves negatives to the default, and the third shows zero as a blank.
            .TableDescriptor.Columns("Qtd").Appearance.AnyRecordFieldCell.Format = "### ### ##0.00;;' '"
            .TableDescriptor.Columns("Qtd").ReadOnly = True


            .TableDescriptor.Columns("PrUnit").Width = 90
            .TableDescriptor.Columns("PrUnit").HeaderText = "Pr.Unit."
            .TableDescriptor.Columns("PrUnit").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Right
            .TableDescriptor.Columns("PrUnit").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            .TableDescriptor.Columns("PrUnit").Appearance.AnyRecordFieldCell.Format = "### ### ##0.00;;' '"
            .TableDescriptor.Columns("PrUnit").ReadOnly = True

            .TableDescriptor.Columns("ValorLiq").Width = 100
            .TableDescriptor.Columns("ValorLiq").HeaderText = "Valor Líq."
            .TableDescriptor.Columns("ValorLiq").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Right
            .TableDescriptor.Columns("ValorLiq").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle
            .TableDescriptor.Columns("ValorLiq").Appearance.AnyRecordFieldCell.Format = "### ### ##0.00;;' '"
            .TableDescriptor.Columns("ValorLiq").ReadOnly = True

            .TableDescriptor.Columns("Unidade").Width = 150
            .TableDescriptor.Columns("Unidade").HeaderText = "Unidade"
            .TableDescriptor.Columns("Unidade").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("Unidade").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle

            ' Unidade, TxDesc and DescValor are hidden from view but stay in each record, where
            ' BtConf_Click reads them with GetValue.
            .TableDescriptor.VisibleColumns.Remove("Unidade")


            .TableDescriptor.Columns("TxDesc").Width = 150
            .TableDescriptor.Columns("TxDesc").HeaderText = "Tx.Desc"
            .TableDescriptor.Columns("TxDesc").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("TxDesc").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle

            .TableDescriptor.VisibleColumns.Remove("TxDesc")

            .TableDescriptor.Columns("DescValor").Width = 150
            .TableDescriptor.Columns("DescValor").HeaderText = "Desc.Valor"
            .TableDescriptor.Columns("DescValor").Appearance.AnyRecordFieldCell.HorizontalAlignment = GridHorizontalAlignment.Left
            .TableDescriptor.Columns("DescValor").Appearance.AnyRecordFieldCell.VerticalAlignment = GridVerticalAlignment.Middle

            .TableDescriptor.VisibleColumns.Remove("DescValor")

        End With

    End Sub

    ''' <summary>
    ''' inGrava is set to True before the dialog opens; parameters are re-read and the form reset
    ''' only when it is still True after the dialog closes.
    ''' </summary>
    Private Sub Bt_Param_Click(sender As Object, e As EventArgs) Handles Bt_Param.Click
        Dim oParam As New FrmParametros
        oParam.inGrava = True
        oParam.ShowDialog()

        If oParam.inGrava = True Then
            LerParametros()
            Limpar()
        End If

        oParam.Dispose()
        oParam = Nothing
    End Sub

    ''' <summary>
    ''' Reads the document defaults, XML folder and fixed email recipient from the settings file
    ''' named in mySession, which LigaBD must have set.
    ''' </summary>
    Public Sub LerParametros()
        Dim BDEncrypt As New Geral.ini
        BDEncrypt.FicheiroIni = mySession.FicheiroIni

        sTpDocENF = BDEncrypt.Ler("Diversos", "DocENF")
        sSerieENF = BDEncrypt.Ler("Diversos", "SerieENF")
        iAnoENF = TransformaEmInteiro(BDEncrypt.Ler("Diversos", "AnoENF"))
        sPastaXML = BDEncrypt.Ler("Diversos", "PastaXML")
        sPara = BDEncrypt.Ler("EMAIL_Fornecedor", "Para")


        BDEncrypt = Nothing
    End Sub

    ''' <summary>
    ''' The company row is read once at load; BtConf_Click uses row 0 for the buyer, the recipient
    ''' and the confirmation email.
    ''' </summary>
    Public Sub LerEmpresa()

        ' An empty company table shows a message here, and again when Confirmar is clicked.
        myDtEmpresa = oDados.LerEmpresa()
        If myDtEmpresa.Rows.Count > 0 Then

        Else
            MsgBox("Empresa não existente!", MsgBoxStyle.Information, "XML Jácome")
        End If
    End Sub

    Private Sub Bt_sair_Click(sender As Object, e As EventArgs) Handles Bt_sair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also called at the end of BtConf_Click, so every export ends with a cleared form and
    ''' Confirmar disabled.
    ''' </summary>
    Private Sub btCancGerar_Click(sender As Object, e As EventArgs) Handles btCancGerar.Click
        Limpar()
        Tb_NoDoc.Select()
    End Sub

    ''' <summary>
    ''' Opens the email settings dialog; EnviaMail reads what it stores from the settings file each
    ''' time it runs.
    ''' </summary>
    Private Sub Bt_EMail_Click(sender As Object, e As EventArgs) Handles Bt_EMail.Click
        Dim oConfig As New FrmConfigMail
        oConfig.ShowDialog()
        ' A form shown with ShowDialog is only hidden when it closes.
        oConfig.Dispose()

        oConfig = Nothing
    End Sub

    ''' <summary>
    ''' Writes the loaded document as an XML order: header with dates, comment and confirmation
    ''' email, then buyer, goods recipient and supplier, a total, and one linea per grid record,
    ''' then asks whether to email the file.
    ''' </summary>
    Private Sub BtConf_Click(sender As Object, e As EventArgs) Handles BtConf.Click
        ' The buyer and the recipient come from the company row; without it nothing is written.
        If myDtEmpresa.Rows.Count = 0 Then
            MsgBox("Empresa não existente!", MsgBoxStyle.Information, "XML Jácome")
            Exit Sub
        End If

        ' Tab-indented output puts each element on its own line.
        Dim Settings = New System.Xml.XmlWriterSettings
        Settings.Indent = True
        Settings.IndentChars = (ControlChars.Tab)

        Dim DtRecepcao As String
        Dim Data As String


        ' sPastaXML is joined without a separator, so the configured folder must end with "\". For
        ' example, folder C:\XML\ with type ENF, year 2023, series A and number 15 gives
        ' C:\XML\GALDALIO_ENF_2023_A_15.xml.
        Dim sFxXML As String = sPastaXML & "GALDALIO_" & Tb_TpDoc.Text & "_" & Tb_Ano.Text & "_" & Tb_Serie.Text & "_" & Tb_NoDoc.Text & ".xml"

        ' XmlWriter.Create creates the file or overwrites one with the same name; the Using block
        ' disposes the writer even if a write throws.
        Using Writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(sFxXML, Settings)
            With Writer
                '  Begin the document
                .WriteStartDocument()

                'Root element
                .WriteStartElement("pedido")

                'Cabeçalho
                .WriteStartElement("cabecera")


                '--------------------Tipo_envio--------------------------------
                .WriteStartElement("tipo_envio")

                Dim sTpEnvio As String

                ' The shipping type is the same fixed text for every order.
                sTpEnvio = "standard"

                .WriteString(sTpEnvio)
                .WriteEndElement()
                '--------------------------------------------------------------

                '--------------------n_pedido--------------------------------
                .WriteStartElement("n_pedido")

                Dim sPedido As String

                ' The order number joins series and number with a dash, e.g. series A and number
                ' 15 give A-15.
                sPedido = Tb_Serie.Text & "-" & Tb_NoDoc.Text

                .WriteString(sPedido)
                .WriteEndElement()
                '--------------------------------------------------------------

                '--------------------fecha_pedido--------------------------------
                .WriteStartElement("fecha_pedido")


                ' The date text is read by position as day, month, year: "30/09/2004 00:00:00"
                ' gives Mid(7,4) = 2004, Mid(4,2) = 09 and Mid(1,2) = 30, joined as 20040930.
                Data = Mid(Tb_Data.Text, 7, 4) & Mid(Tb_Data.Text, 4, 2) & Mid(Tb_Data.Text, 1, 2) '20040930
                .WriteString(Data)
                .WriteEndElement()
                '--------------------------------------------------------------

                '--------------------fecha_entrega--------------------------------
                .WriteStartElement("fecha_entrega")
                Dim dtEnt As Date

                dtEnt = Dtp_Entrega.Value
                ' The delivery date comes from the picker as a Date, so yyyyMMdd doesn't depend on
                ' the culture.
                DtRecepcao = Format(dtEnt, "yyyyMMdd")

                .WriteString(DtRecepcao)
                .WriteEndElement()
                '--------------------------------------------------------------

                '--------------------comentario_pedido--------------------------------
                .WriteStartElement("comentario_pedido")
                Dim scoment As String
                ' A header without observations (NULL) writes an empty element. Assigning a DBNull
                ' column to a String throws InvalidCastException, so the company and supplier
                ' fields below need values in the database.
                scoment = TransformaEmString(myDtCab.Rows(0)("Observ"))
                .WriteString(scoment)
                .WriteEndElement()
                '--------------------------------------------------------------

                '--------------------email_confirmacion--------------------------------
                .WriteStartElement("email_confirmacion")
                Dim sEmailConf As String
                ' Company and supplier fields are assigned straight to String, so each needs a
                ' non-null value in its row.
                sEmailConf = myDtEmpresa.Rows(0)("EMAIL")
                .WriteString(sEmailConf)
                .WriteEndElement()
                '--------------------------------------------------------------

                '---------------------------Comprador--------------------------------------
                .WriteStartElement("comprador")

                .WriteStartElement("gln")
                Dim sGLN As String
                sGLN = myDtEmpresa.Rows(0)("GLN")
                .WriteString(sGLN)
                .WriteEndElement()

                .WriteStartElement("cif")
                Dim sNumContrEmpr As String
                sNumContrEmpr = myDtEmpresa.Rows(0)("NumContr")
                .WriteString(sNumContrEmpr)
                .WriteEndElement()

                .WriteStartElement("nombre")
                Dim sNomeEmp As String
                sNomeEmp = myDtEmpresa.Rows(0)("Nome")
                .WriteString(sNomeEmp)
                .WriteEndElement()

                .WriteStartElement("direccion")
                Dim sMorEmp As String
                sMorEmp = myDtEmpresa.Rows(0)("Morada")
                .WriteString(sMorEmp)
                .WriteEndElement()

                .WriteStartElement("cp")
                Dim sCodPostEmp As String
                sCodPostEmp = myDtEmpresa.Rows(0)("CodPosta")
                .WriteString(sCodPostEmp)
                .WriteEndElement()

                .WriteStartElement("poblacion")
                Dim sPopulacaoEmp As String
                sPopulacaoEmp = myDtEmpresa.Rows(0)("Localida")
                .WriteString(sPopulacaoEmp)
                .WriteEndElement()

                .WriteStartElement("pais")
                Dim sPaisEmp As String
                sPaisEmp = myDtEmpresa.Rows(0)("Pais")
                .WriteString(sPaisEmp)
                .WriteEndElement()

                .WriteEndElement()
                '----------------------------------------------------------------------------


                '---------------------------Destinatário_mercancia--------------------------------------
                .WriteStartElement("destinatario_mercancia")


                .WriteStartElement("nombre")
                Dim sNomeDest As String
                sNomeDest = myDtEmpresa.Rows(0)("Nome")
                .WriteString(sNomeDest)
                .WriteEndElement()

                .WriteStartElement("direccion")
                Dim sMorDest As String
                sMorDest = myDtEmpresa.Rows(0)("Morada")
                .WriteString(sMorDest)
                .WriteEndElement()

                .WriteStartElement("cp")
                Dim sCodPostDest As String
                sCodPostDest = myDtEmpresa.Rows(0)("CodPosta")
                .WriteString(sCodPostDest)
                .WriteEndElement()

                .WriteStartElement("poblacion")
                Dim sPopulacaoDest As String
                sPopulacaoDest = myDtEmpresa.Rows(0)("Localida")
                .WriteString(sPopulacaoDest)
                .WriteEndElement()

                .WriteStartElement("pais")
                Dim sPaisDest As String
                sPaisDest = myDtEmpresa.Rows(0)("Pais")
                .WriteString(sPaisDest)
                .WriteEndElement()

                .WriteEndElement()
                '----------------------------------------------------------------------------


                '---------------------------proveedor------------------------------------------
                .WriteStartElement("proveedor")
                .WriteStartElement("gln")

                Dim sGLNprod As String
                sGLNprod = myDtForn.Rows(0)("CodGln")
                .WriteString(sGLNprod)
                .WriteEndElement()

                .WriteStartElement("cif")
                Dim sNumContr As String
                sNumContr = myDtForn.Rows(0)("NContrib")
                .WriteString(sNumContr)
                .WriteEndElement()

                .WriteStartElement("nombre")
                Dim sNome As String
                sNome = myDtForn.Rows(0)("Nome")
                .WriteString(sNome)
                .WriteEndElement()

                .WriteStartElement("direccion")
                Dim sMorada As String
                sMorada = myDtForn.Rows(0)("Morada")
                .WriteString(sMorada)
                .WriteEndElement()

                .WriteStartElement("cp")
                Dim sCodPost As String
                sCodPost = myDtForn.Rows(0)("CdPostal")
                .WriteString(sCodPost)
                .WriteEndElement()

                .WriteStartElement("poblacion")
                Dim sPopulacao As String
                sPopulacao = myDtForn.Rows(0)("Local")
                .WriteString(sPopulacao)
                .WriteEndElement()

                .WriteStartElement("pais")
                Dim sPais As String
                sPais = myDtForn.Rows(0)("Pais")
                .WriteString(sPais)
                .WriteEndElement()

                .WriteEndElement()
                ' <!--Descuentos cabecera: se ponen cuando se conocen antes de elaborar el pedido-->
                Dim sAuxChar As String
                ' Header charges and discounts are always written with four empty elements.
                .WriteStartElement("Cargos_descuentos_Cabecera")
                .WriteStartElement("tipo")
                sAuxChar = ""
                .WriteString(sAuxChar)
                .WriteEndElement()

                .WriteStartElement("id")
                sAuxChar = ""
                .WriteString(sAuxChar)
                .WriteEndElement()

                .WriteStartElement("porcentage")
                sAuxChar = ""
                .WriteString(sAuxChar)
                .WriteEndElement()

                .WriteStartElement("importe")
                sAuxChar = ""
                .WriteString(sAuxChar)
                .WriteEndElement()

                .WriteEndElement()

                '-----------------------------Valor do Pedido------------------------------
                .WriteStartElement("importe")
                Dim sTotalDoc As String
                ' With "." as the group separator 1.250,50 becomes 1250,50 and then 1250.50 below;
                ' with "," as the group separator 1,250.50 loses the comma here and is already
                ' 1250.50.
                sTotalDoc = Replace(Tb_ValorLiq.Text, Globalization.NumberFormatInfo.CurrentInfo.NumberGroupSeparator, "")
                ' Tb_ValorLiq holds the "n2" text from Bt_Carga_Click. The group separator that "n2"
                ' adds for values of 1000 or more is dropped and the comma becomes a dot, so the
                ' element holds a plain decimal.
                sTotalDoc = Replace(sTotalDoc, ",", ".")

                .WriteString(sTotalDoc)
                .WriteEndElement()
                '-------------------------------------------------------------------------

                .WriteEndElement()
                '----------------------------------------------------------------------------

                '###################### Linhas ######################

                .WriteStartElement("lineas")

                ' i is Int16, so this loop can number at most 32767 lines.
                Dim i As Int16
                Dim myLinha As Record
                Dim atrib As String

                For i = 0 To Grid.Table.Records.Count - 1

                    myLinha = Grid.Table.Records(i)
                    .WriteStartElement("linea")

                    .WriteStartElement("producto")

                    .WriteStartElement("numero_linea")
                    ' Line numbers start at 1, e.g. the first record gets numero_linea 1.
                    atrib = i + 1
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("referencia")
                    atrib = myLinha.GetValue("Artigo")
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("ean")
                    Dim sGTIN As String
                    sGTIN = TransformaEmString(myLinha.GetValue("Barras"))
                    .WriteString(sGTIN)
                    .WriteEndElement()

                    .WriteStartElement("descripcion")
                    atrib = myLinha.GetValue("Nome")
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("cantidad")
                    Dim dQtd As Decimal
                    dQtd = TransformaEmDecimal(myLinha.GetValue("Qtd"))
                    ' Rounding keeps two decimals, and the Decimal text uses the current culture
                    ' without group separators, so only a decimal comma has to become a dot, e.g.
                    ' 2,5 gives 2.5.
                    atrib = Math.Round(dQtd, 2)
                    atrib = Replace(atrib, ",", ".")
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("unidad")
                    atrib = TransformaEmString(myLinha.GetValue("Unidade"))
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("comentario")
                    atrib = ""
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteEndElement()
                    '-------------------------------------------------------------------------

                    '---------------------------------Preços-----------------
                    .WriteStartElement("precios")

                    .WriteStartElement("bruto_unitario")
                    Dim dPrUnit As Decimal
                    ' The gross unit price is the PrUnit column, rounded to two decimals.
                    dPrUnit = TransformaEmDecimal(myLinha.GetValue("PrUnit"))
                    atrib = Math.Round(dPrUnit, 2)
                    atrib = Replace(atrib, ",", ".")
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("neto_unitario")
                    Dim dPrNetoUnit As Decimal = 0
                    ' neto_unitario is the line net value divided by its quantity, e.g. 90.00 / 4
                    ' = 22.50. A line with a Qtd of zero has nothing to divide by and writes 0.
                    If dQtd <> 0 Then dPrNetoUnit = TransformaEmDecimal(myLinha.GetValue("ValorLiq")) / TransformaEmDecimal(myLinha.GetValue("Qtd"))
                    ' Rounding follows the division, e.g. 10.00 / 3 = 3.3333 is written as 3.33.
                    atrib = Math.Round(dPrNetoUnit, 2)
                    atrib = Replace(atrib, ",", ".")
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("bruto_linea")
                    Dim dPrBrutoLinha As Decimal
                    ' Gross line value is the net value plus the discount value, e.g. 90.00 +
                    ' 10.00 = 100.00.
                    dPrBrutoLinha = TransformaEmDecimal(myLinha.GetValue("ValorLiq")) + TransformaEmDecimal(myLinha.GetValue("DescValor"))
                    atrib = Math.Round(dPrBrutoLinha, 2)
                    atrib = Replace(atrib, ",", ".")
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteStartElement("neto_linea")
                    Dim dPrNetoLinha As Decimal
                    ' Net line value is the ValorLiq column as stored, rounded to two decimals.
                    dPrNetoLinha = TransformaEmDecimal(myLinha.GetValue("ValorLiq"))
                    atrib = Math.Round(dPrNetoLinha, 2)
                    atrib = Replace(atrib, ",", ".")
                    .WriteString(atrib)
                    .WriteEndElement()

                    .WriteEndElement()
                    '----------------------------------------------------------------------------


                    '-----------------------------Descontos--------------------------------------------
                    Dim dDESCR As Decimal
                    .WriteStartElement("cargos_descuentos_linea")
                    ' A discount block with tipo A, percentage and amount is written only when
                    ' TxDesc is above zero; zero or a negative rate writes the same three elements
                    ' empty.
                    dDESCR = TransformaEmDecimal(myLinha.GetValue("TxDesc"))

                    If dDESCR > 0 Then

                        .WriteStartElement("tipo")
                        atrib = "A"
                        .WriteString(atrib)
                        .WriteEndElement()

                        .WriteStartElement("porcentage")
                        dDESCR = TransformaEmDecimal(myLinha.GetValue("TxDesc"))
                        dDESCR = Math.Round(dDESCR, 2)
                        atrib = dDESCR
                        atrib = Replace(atrib, ",", ".")
                        .WriteString(atrib)
                        .WriteEndElement()

                        .WriteStartElement("importe")
                        Dim dImpor As Decimal
                        ' The discount amount is the hidden DescValor column, e.g. TxDesc 10 on a
                        ' 100.00 gross line holding DescValor 10.00 writes 10 and 10.
                        dImpor = TransformaEmDecimal(myLinha.GetValue("DescValor"))
                        dImpor = Math.Round(dImpor, 2)
                        atrib = dImpor
                        atrib = Replace(atrib, ",", ".")
                        .WriteString(atrib)
                        .WriteEndElement()
                    Else
                        .WriteStartElement("tipo")
                        atrib = ""
                        .WriteString(atrib)
                        .WriteEndElement()

                        .WriteStartElement("porcentage")
                        atrib = ""
                        .WriteString(atrib)
                        .WriteEndElement()

                        .WriteStartElement("importe")
                        atrib = ""
                        .WriteString(atrib)
                        .WriteEndElement()
                    End If
                    .WriteEndElement()
                    '----------------------------------------------------------------------------

                    .WriteEndElement()
                Next

                .WriteEndElement()
                '----------------------------------------------------------------------------

                .WriteEndElement()


                '  Close any open elements or attributes and end the document
                .WriteEndDocument()

                '  Flush the data and close the Writer
                .Flush()
                .Close()

            End With

        End Using


        ' The prompt defaults to No. An address set in the settings takes priority; otherwise the
        ' supplier's Email column is used, and with neither a message is shown and nothing is
        ' sent.
        If MsgBox("Pretende enviar eMail para ao Fornecedor?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "") = vbYes Then

            If sPara > "" Then
                EnviaMail(sFxXML)
            Else
                If myDtForn.Rows(0)("Email") > "" Then
                    EnviaMail(sFxXML)
                Else
                    MsgBox("Não existe endereço de eMail associado ao Fornecedor!", MsgBoxStyle.Information, "XML Jácome")
                End If
            End If
        End If

        ' The form is reset whether or not an email was sent.
        btCancGerar_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Sends the XML file fx as an attachment, using recipient, copies, subject and sender from the
    ''' EMAIL_Fornecedor section and server, port, SSL and login from the SMTP section; the stored
    ''' password is passed through Desencripta before use.
    ''' </summary>
    Public Sub EnviaMail(ByVal fx As String)
        Dim Cc As String = String.Empty
        Dim BCc As String = String.Empty
        Dim Remetente As String = String.Empty
        Dim Server As String = String.Empty
        Dim Porta As String = String.Empty
        Dim SSl As String = String.Empty
        Dim User As String = String.Empty
        Dim Pass As String = String.Empty

        Dim BDEncrypt As New Geral.ini
        BDEncrypt.FicheiroIni = mySession.FicheiroIni

        Dim oBase As New Geral.Base
        Dim xMail As New Cl_EnviarMail


        '##########################################################

        'HTML

        Dim caminho As String = Application.StartupPath

        Dim Para As String
        Dim Assunto As String
        Dim sBody As String
        Dim sExibe As String
        Dim sModelo As String


        Para = BDEncrypt.Ler("EMAIL_Fornecedor", "Para")
        Assunto = BDEncrypt.Ler("EMAIL_Fornecedor", "Assunto")
        Cc = BDEncrypt.Ler("EMAIL_Fornecedor", "CC")
        BCc = BDEncrypt.Ler("EMAIL_Fornecedor", "BCC")
        Remetente = BDEncrypt.Ler("EMAIL_Fornecedor", "Remetente")

        User = BDEncrypt.Ler("SMTP", "emailEmissor")
        Pass = oBase.Desencripta(BDEncrypt.Ler("SMTP", "Password"))
        Porta = BDEncrypt.Ler("SMTP", "Porta")
        Server = BDEncrypt.Ler("SMTP", "Servidor")
        SSl = BDEncrypt.Ler("SMTP", "ssl")


        sModelo = caminho & "\Mapas\ModeloMail_XML.html"
        ' Both extra arguments are empty, so a template line containing <BODY> becomes empty text
        ' and the placeholders become the bare file names.
        sBody = LerModeloHTML(sModelo, "", "")


        Dim sErro As String = ""


        ' The configured recipient wins; only when it is empty is the supplier's EMail column
        ' used, the same choice BtConf_Click makes before calling here.
        If Para = "" Then
            sExibe = myDtForn.Rows(0)("EMail")
        Else
            sExibe = Para
        End If

        ' Enviar reports a failure by filling sErro; any non-empty text is shown to the user.
        xMail.Enviar(Remetente, sExibe, Assunto, sBody, Cc, BCc, sErro, User, Pass, Porta, Server, fx, SSl)
        If sErro > "" Then
            MsgBox("Erro ao enviar eMail!" & vbCrLf & sErro, MsgBoxStyle.Information, "XML Jácome")
        End If

    End Sub

    ''' <summary>
    ''' Replaces each Portuguese accented letter, º and ª with its named HTML entity, e.g. "Ação"
    ''' becomes "A&amp;ccedil;&amp;atilde;o"; &amp; itself is left alone, so entities already in the
    ''' text pass through unchanged.
    ''' </summary>
    Public Function TransformaEmHtml(ByVal texto As String) As String
        Dim resposta As String
        resposta = Replace(texto, "á", "&aacute;")
        resposta = Replace(resposta, "Á", "&Aacute;")
        resposta = Replace(resposta, "ã", "&atilde;")
        resposta = Replace(resposta, "Ã", "&Atilde;")
        resposta = Replace(resposta, "â", "&acirc;")
        resposta = Replace(resposta, "Â", "&Acirc;")
        resposta = Replace(resposta, "à", "&agrave;")
        resposta = Replace(resposta, "À", "&Agrave;")
        resposta = Replace(resposta, "é", "&eacute;")
        resposta = Replace(resposta, "É", "&Eacute;")
        resposta = Replace(resposta, "ê", "&ecirc;")
        resposta = Replace(resposta, "Ê", "&Ecirc;")
        resposta = Replace(resposta, "í", "&iacute;")
        resposta = Replace(resposta, "Í", "&Iacute;")
        resposta = Replace(resposta, "ó", "&oacute;")
        resposta = Replace(resposta, "Ó", "&Oacute;")
        resposta = Replace(resposta, "õ", "&otilde;")
        resposta = Replace(resposta, "Õ", "&Otilde;")
        resposta = Replace(resposta, "ô", "&ocirc;")
        resposta = Replace(resposta, "Ô", "&Ocirc;")
        resposta = Replace(resposta, "ú", "&uacute;")
        resposta = Replace(resposta, "Ú", "&Uacute;")
        resposta = Replace(resposta, "ç", "&ccedil;")
        resposta = Replace(resposta, "º", "&ordm;")
        resposta = Replace(resposta, "ª", "&ordf;")
        resposta = Replace(resposta, "Ç", "&Ccedil;")

        Return resposta

    End Function

    Public Function LerModeloHTML(ByVal sFicheiro As String, ByVal sGrelhaHTML As String, ByVal sPercursoCss As String) As String
        Dim body As New StringBuilder
        Dim Css As String
        Dim Assinatura As String

        Css = sPercursoCss & "minimal-table.css"
        Assinatura = sPercursoCss & "Assinatura.png"

        Try
            Dim objReader As New System.IO.StreamReader(sFicheiro, System.Text.Encoding.Default)
            Dim sLine As String

            Do
                sLine = objReader.ReadLine()
                If sLine Is Nothing Then
                    Exit Do
                End If

                ' The checks run in this order, so a line holding both <BODY> and a placeholder
                ' takes the <BODY> branch and its placeholder is lost.
                If sLine.Contains("<BODY>") Then
                    body.Append(sGrelhaHTML)
                Else
                    If sLine.Contains("@css@") Then
                        body.Append(Replace(sLine, "@css@", Css))
                    Else
                        If sLine.Contains("@Assinatura.png@") Then
                            body.Append(Replace(sLine, "@Assinatura.png@", Assinatura))
                        Else
                            If sLine.Contains("<BODY>") = True Then
                                Continue Do
                            Else
                                body.Append(sLine)
                            End If
                        End If
                    End If
                End If
            Loop Until sLine Is Nothing
            objReader.Close()
            objReader.Dispose()

        Catch E As Exception
            ' Let the user know what went wrong.
            MsgBox(E.Message, MsgBoxStyle.Information, "XML Jácome")
        End Try

        Return body.ToString

    End Function


    ''' <summary>
    ''' Checks the licence for this application and version. A failed check shows the licence
    ''' message and ends the application; otherwise the client, expiry date and version are kept for
    ''' the labels.
    ''' </summary>
    Public Sub Licenciamento()
        Dim oLic As New Geral.Licenca
        Dim diff As Long

        With oLic
            .Aplicacao = 76
            .VersaoApp = My.Application.Info.Version.ToString

            'Verifica
            If Not .VerificaLicenca Then
                MsgBox(.Mensagem, MsgBoxStyle.Critical, "XML Jácome")
                Me.Close()
                End
            Else
                .Info()

                'Verificar validade
                diff = DateDiff("d", Now, .DataValidade)

                If diff <= 15 Then
                    MsgBox("Faltam " & diff & " dias para terminar a licença!", MsgBoxStyle.Information, "XML Jácome")
                End If

                'Preenche variaveis
                sLicenciamento = .Cliente
                dDataValidade = .DataValidade
                sVersaoAPP = .Versao
            End If
        End With

    End Sub

End Class
