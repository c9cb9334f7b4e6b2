Imports MySqlConnector

''' <summary>
''' Reads the purchase documents, the supplier and the company from the database of
''' mySession.ConnectionString. Each table has exactly the columns FrmExportar reads.
''' </summary>
Public Class Cl_Dados

    Public Function LerDocumento_Cab(ByVal TpDoc As String, ByVal Ano As String, ByVal Serie As String, ByVal Numero As Long) As DataTable
        ' The four ? marks are filled by position from the arguments that follow, so their order
        ' must match the WHERE clause. A document that does not exist gives an empty table, not an
        ' error.
        Return Ler("SELECT Data, Terceiro, Observ, Base1Ori, Base2Ori, Base3Ori, Base4Ori FROM Documento_Cab " &
                   "WHERE TpDoc = ? AND Ano = ? AND Serie = ? AND Numero = ?", TpDoc, Ano, Serie, Numero)
    End Function

    Public Function LerDocumento_Lin(ByVal TpDoc As String, ByVal Ano As String, ByVal Serie As String, ByVal Numero As Long) As DataTable
        ' ORDER BY Linha keeps the lines in the document's own order, which the tests check as
        ' ART001, ART002, ART003.
        Return Ler("SELECT Artigo, Barras, Nome, Qtd, PrUnit, ValorLiq, Unidade, TxDesc, DescValor FROM Documento_Lin " &
                   "WHERE TpDoc = ? AND Ano = ? AND Serie = ? AND Numero = ? ORDER BY Linha", TpDoc, Ano, Serie, Numero)
    End Function

    Public Function LerFornecedor(ByVal Terceiro As Long) As DataTable
        Return Ler("SELECT CodGln, NContrib, Nome, Morada, CdPostal, Local, Pais, Email FROM Fornecedor WHERE Terceiro = ?", Terceiro)
    End Function

    Public Function LerEmpresa() As DataTable
        ' There is no WHERE clause, so every row of Empresa comes back, and the tests expect
        ' exactly one.
        Return Ler("SELECT EMAIL, GLN, NumContr, Nome, Morada, CodPosta, Localida, Pais FROM Empresa")
    End Function

    Private Function Ler(ByVal sSql As String, ByVal ParamArray Valores() As Object) As DataTable
        Dim dt As New DataTable

        Using con As New MySqlConnection(mySession.ConnectionString), cmd As New MySqlCommand(sSql, con), da As New MySqlDataAdapter(cmd)
            For Each Valor In Valores
                ' Unnamed parameters bind to the ? marks in the order they are added here.
                cmd.Parameters.Add(New MySqlParameter With {.Value = Valor})
            Next
            ' Fill opens the still closed connection itself and closes it again, so no explicit
            ' Open is needed.
            da.Fill(dt)
        End Using

        Return dt
    End Function
End Class
