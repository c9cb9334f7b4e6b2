Module ModPrincipal
    ' The session of the running program: LigaBD fills it, every form reads FicheiroIni from it.
    Public mySession As cl_sessao

    Sub Main()
        Application.Run(New FrmExportar)
    End Sub

    ' Text or database values (DBNull, Nothing and "" included) as numbers; what is not a number
    ' gives 0.
    Public Function TransformaEmLong(ByVal Valor As Object) As Long
        If IsNumeric(Valor) Then Return CLng(Valor)
        Return 0
    End Function

    Public Function TransformaEmInteiro(ByVal Valor As Object) As Int16
        If IsNumeric(Valor) Then Return CShort(Valor)
        Return 0
    End Function

    Public Function TransformaEmDecimal(ByVal Valor As Object) As Decimal
        If IsNumeric(Valor) Then Return CDec(Valor)
        Return 0
    End Function

    Public Function TransformaEmString(ByVal Valor As Object) As String
        If Valor Is Nothing OrElse IsDBNull(Valor) Then Return ""
        Return CStr(Valor)
    End Function
End Module
