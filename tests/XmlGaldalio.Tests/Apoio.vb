Imports System.Reflection

' The forms share one settings file and one message loop: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts FrmExportar behind Licenciamento, which refuses here, and answers the dialogs the forms
''' open while a test runs.
''' </summary>
Friend Module Apoio
    Public ReadOnly Lorveno As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Lorveno")
    Public ReadOnly Isi As String = Path.Combine(Lorveno, "XmlGaldalio.isi")
    Public ReadOnly PastaXML As String = Path.Combine(Path.GetTempPath, "XmlGaldalioTestes") & "/"

    Public ReadOnly Sim As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Yes
    Public ReadOnly Nao As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.No
    Public ReadOnly Ok As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK

    Public Sub Gravar(ByVal Seccao As String, ByVal Chave As String, ByVal Valor As String, Optional ByVal bEncriptado As Boolean = False)
        Dim oIni As New Geral.ini With {.FicheiroIni = Isi}
        oIni.Escrever(Seccao, Chave, Valor, bEncriptado)
    End Sub

    ''' <summary>
    ''' The settings of a working installation (the test database, documents ENF 2026 A, the XML
    ''' folder, the SMTP sink), then FrmExportar as its Load leaves it after Licenciamento.
    ''' </summary>
    Public Function Preparar(Optional ByVal sPara As String = "") As FrmExportar
        SoNumHomeTemporario()
        Directory.CreateDirectory(Lorveno)
        Directory.CreateDirectory(PastaXML)
        File.Delete(Isi)
        Gravar("SQL", "Servidor", "localhost")
        Gravar("SQL", "Username", "galdalio")
        Gravar("SQL", "Password", "galdalio", True)
        Gravar("SQL", "Empresa", "xmlgaldalio_teste")
        Gravar("Diversos", "DocENF", "ENF")
        Gravar("Diversos", "SerieENF", "A")
        Gravar("Diversos", "AnoENF", "2026")
        Gravar("Diversos", "PastaXML", PastaXML)
        Gravar("EMAIL_Fornecedor", "Remetente", "encomendas@empresa.pt")
        Gravar("EMAIL_Fornecedor", "Para", sPara)
        Gravar("EMAIL_Fornecedor", "Assunto", "Encomenda")
        Gravar("EMAIL_Fornecedor", "CC", "cc@empresa.pt")
        Gravar("EMAIL_Fornecedor", "BCC", "bcc@empresa.pt")
        Gravar("SMTP", "Servidor", "localhost")
        Gravar("SMTP", "Porta", "2525")

        Dim frm = NovoExportar()
        Invocar(frm, "LigaBD", False)
        frm.LerParametros()
        frm.LerEmpresa()
        frm.Limpar()
        Return frm
    End Function

    ' The tests replace the settings under HOME: .ci/test points it at a temporary folder.
    Public Sub SoNumHomeTemporario()
        Assert.StartsWith(Path.GetTempPath, Lorveno)
    End Sub

    ' FrmExportar_Load names the settings file before it calls LigaBD.
    Public Function NovoExportar() As FrmExportar
        Dim frm As New FrmExportar
        GetType(FrmExportar).GetField("sFicheiroisi", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, "XmlGaldalio")
        Return frm
    End Function

    Public Function Carregar(ByVal frm As FrmExportar, ByVal sNumero As String, ParamArray Respostas() As Action(Of Form)) As List(Of String)
        frm.Tb_NoDoc.Text = sNumero
        Return Clicar(frm, "Bt_Carga_Click", Respostas)
    End Function

    ''' <summary>Runs a button's handler, answering the dialogs it opens.</summary>
    Public Function Clicar(ByVal frm As Form, ByVal Metodo As String, ParamArray Respostas() As Action(Of Form)) As List(Of String)
        Return Responder(Sub() Invocar(frm, Metodo, frm, EventArgs.Empty), Respostas)
    End Function

    Public Sub Invocar(ByVal Alvo As Object, ByVal Metodo As String, ParamArray Argumentos() As Object)
        Alvo.GetType.GetMethod(Metodo, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Alvo, Argumentos)
    End Sub

    ''' <summary>
    ''' Runs Accao; each modal dialog it opens is answered by the next of Respostas. Returns the
    ''' dialogs' texts.
    ''' </summary>
    Public Function Responder(ByVal Accao As Action, ParamArray Respostas() As Action(Of Form)) As List(Of String)
        Dim Textos As New List(Of String)
        Dim Respondidos As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList
                                       If f.Modal AndAlso f.Visible AndAlso Respondidos.Add(f) Then
                                           Textos.Add(Texto(f))
                                           Respostas(Textos.Count - 1)(f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            Accao()
        End Using
        Return Textos
    End Function

    ' A message box keeps its text in a field of its own; any other form shows its title.
    Private Function Texto(ByVal f As Form) As String
        Dim Campos = f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(c) c.FieldType Is GetType(String))
        Return String.Join("|", {f.Text}.Concat(Campos.Select(Function(c) CStr(c.GetValue(f)))))
    End Function
End Module
