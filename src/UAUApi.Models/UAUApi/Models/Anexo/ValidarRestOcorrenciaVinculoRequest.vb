' Like the other restriction requests, but it uses an Integer lng_emp instead of an Int16 empresa
' and adds mensagem.
Namespace UAUApi.Models.Anexo
    Public Class ValidarRestOcorrenciaVinculoRequest

        Public Property enumoco_restricao As EnumOcorrenciaRestricao
        Public Property chave As String
        Public Property lng_emp As Integer
        Public Property mensagem As String

    End Class
End Namespace
