' Stand-in for the maker's general library Geral, which cannot be had here; written from the
' program's calls only.

''' <summary>
''' A settings file of [Seccao] lines followed by Chave=Valor lines. Section and key names are
''' case-insensitive; a missing file, section or key reads as "".
''' </summary>
Public Class ini
    Public Property FicheiroIni As String

    ''' <summary>With bEncriptado the value is read back decrypted.</summary>
    Public Function Ler(ByVal Seccao As String, ByVal Chave As String, Optional ByVal bEncriptado As Boolean = False) As String
        Dim Linhas = LerLinhas()
        Dim i = Procurar(Linhas, Seccao, Chave, Nothing)
        If i < 0 Then Return ""

        Dim Valor = Linhas(i).Substring(Linhas(i).IndexOf("="c) + 1).Trim
        Return If(bEncriptado, New Base().Desencripta(Valor), Valor)
    End Function

    ''' <summary>
    ''' Creates the file when missing and keeps every other key. With bEncriptado the value is
    ''' stored encrypted.
    ''' </summary>
    Public Sub Escrever(ByVal Seccao As String, ByVal Chave As String, ByVal Valor As String, Optional ByVal bEncriptado As Boolean = False)
        Dim Linhas = LerLinhas()
        Dim iFim As Integer
        Dim i = Procurar(Linhas, Seccao, Chave, iFim)
        Dim sLinha = Chave & "=" & If(bEncriptado, Base.Encripta(Valor), Valor)

        If i >= 0 Then
            Linhas(i) = sLinha
        ElseIf iFim >= 0 Then
            Linhas.Insert(iFim, sLinha)
        Else
            Linhas.Add("[" & Seccao & "]")
            Linhas.Add(sLinha)
        End If

        File.WriteAllLines(FicheiroIni, Linhas)
    End Sub

    Private Function LerLinhas() As List(Of String)
        If Not File.Exists(FicheiroIni) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(FicheiroIni))
    End Function

    ''' <summary>
    ''' The index of the line of Chave in Seccao, or -1. iFim is the index after the section's last
    ''' non-empty line, where a new key goes, or -1 when the section is missing.
    ''' </summary>
    Private Function Procurar(ByVal Linhas As List(Of String), ByVal Seccao As String, ByVal Chave As String, ByRef iFim As Integer) As Integer
        Dim bNaSeccao As Boolean = False
        iFim = -1

        For i = 0 To Linhas.Count - 1
            Dim sLinha = Linhas(i).Trim
            If sLinha.StartsWith("[") Then
                bNaSeccao = String.Equals(sLinha.Trim("["c, "]"c).Trim, Seccao, StringComparison.OrdinalIgnoreCase)
                If bNaSeccao Then iFim = i + 1
            ElseIf bNaSeccao AndAlso sLinha <> "" Then
                iFim = i + 1
                Dim iIgual = sLinha.IndexOf("="c)
                If iIgual > 0 AndAlso String.Equals(sLinha.Substring(0, iIgual).Trim, Chave, StringComparison.OrdinalIgnoreCase) Then Return i
            End If
        Next

        Return -1
    End Function
End Class
