' Stand-in for the maker's general library Geral, which cannot be had here; written from the
' program's calls only.
Imports System.Text
Imports MySqlConnector

Public Class Base
    ' The stand-in's own reversible cipher for the values ini stores encrypted.
    Private Shared ReadOnly Chave As Byte() = Encoding.UTF8.GetBytes("Lorveno")

    Public Sub Directoria_Criar(ByVal sPasta As String)
        Directory.CreateDirectory(sPasta)
    End Sub

    ''' <summary>
    ''' The database connection dialog, filled from section SQL of sFicheiro. Confirmar writes the
    ''' four keys there (Password encrypted) and returns True; Cancelar returns False.
    ''' </summary>
    Public Function Ligacaodados_Criar(ByVal sFicheiro As String) As Boolean
        Dim oIni As New ini With {.FicheiroIni = sFicheiro}
        Dim Chaves = {"Servidor", "Username", "Password", "Empresa"}
        Dim Caixas As New List(Of TextBox)

        Using frm As New Form With {.Text = "Ligação à base de dados", .FormBorderStyle = FormBorderStyle.FixedDialog,
                                    .StartPosition = FormStartPosition.CenterScreen, .ClientSize = New Size(330, 170),
                                    .MaximizeBox = False, .MinimizeBox = False}
            For i = 0 To Chaves.Length - 1
                frm.Controls.Add(New Label With {.Text = Chaves(i), .Location = New Point(10, 15 + i * 30), .AutoSize = True})
                Caixas.Add(New TextBox With {.Location = New Point(100, 12 + i * 30), .Width = 220, .Text = oIni.Ler("SQL", Chaves(i), i = 2)})
                frm.Controls.Add(Caixas(i))
            Next
            Caixas(2).PasswordChar = "*"c

            frm.AcceptButton = New Button With {.Text = "&Confirmar", .DialogResult = DialogResult.OK, .Location = New Point(10, 135)}
            frm.CancelButton = New Button With {.Text = "&Cancelar", .DialogResult = DialogResult.Cancel, .Location = New Point(245, 135)}
            frm.Controls.AddRange({frm.AcceptButton, frm.CancelButton})

            If frm.ShowDialog() <> DialogResult.OK Then Return False

            For i = 0 To Chaves.Length - 1
                oIni.Escrever("SQL", Chaves(i), Caixas(i).Text, i = 2)
            Next
        End Using

        Return True
    End Function

    ''' <summary>
    ''' Builds the connection string from section SQL of sFicheiro and opens a connection to check
    ''' it. When it fails, tells the user why and returns False.
    ''' </summary>
    Public Function LigacaoBaseDados(ByRef sConnString As String, ByRef sServidor As String, ByRef sUser As String, ByRef sPassword As String, ByRef sNome As String, ByVal sFicheiro As String) As Boolean
        Dim oIni As New ini With {.FicheiroIni = sFicheiro}
        Dim oLigacao As New MySqlConnectionStringBuilder With {
            .Server = oIni.Ler("SQL", "Servidor"),
            .UserID = oIni.Ler("SQL", "Username"),
            .Password = oIni.Ler("SQL", "Password", True),
            .Database = oIni.Ler("SQL", "Empresa")}

        Try
            Using con As New MySqlConnection(oLigacao.ConnectionString)
                con.Open()
            End Using
        Catch ex As Exception
            MsgBox("Não foi possível ligar à base de dados!" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Ligação")
            Return False
        End Try

        sConnString = oLigacao.ConnectionString
        sServidor = oLigacao.Server
        sUser = oLigacao.UserID
        sPassword = oLigacao.Password
        sNome = oLigacao.Database
        Return True
    End Function

    Public Function Desencripta(ByVal sTexto As String) As String
        Return Encoding.UTF8.GetString(Cifrar(Convert.FromBase64String(sTexto)))
    End Function

    Friend Shared Function Encripta(ByVal sTexto As String) As String
        Return Convert.ToBase64String(Cifrar(Encoding.UTF8.GetBytes(sTexto)))
    End Function

    ' XOR with the key: the same call encrypts and decrypts.
    Private Shared Function Cifrar(ByVal Dados As Byte()) As Byte()
        For i = 0 To Dados.Length - 1
            Dados(i) = Dados(i) Xor Chave(i Mod Chave.Length)
        Next
        Return Dados
    End Function
End Class
