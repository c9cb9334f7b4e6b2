' Stand-in for the maker's licence-server client, which cannot be reached here: it ALWAYS refuses.
' No key, file, setting or date makes it accept.
Public Class Licenca
    Public Property Aplicacao As Integer
    Public Property VersaoApp As String
    Public Property Mensagem As String
    Public Property Cliente As String
    Public Property DataValidade As Date
    Public Property Versao As String

    Public Function VerificaLicenca() As Boolean
        Mensagem = "Não foi possível validar a licença: o servidor de licenças não está disponível."
        Return False
    End Function

    ''' <summary>Fills Cliente, DataValidade and Versao of a valid licence; there is none here.</summary>
    Public Sub Info()
    End Sub
End Class
