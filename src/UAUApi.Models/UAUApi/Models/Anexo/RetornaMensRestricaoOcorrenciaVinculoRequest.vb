' Same three fields as the restriction lookup request: the restriction enum, chave and an Int16
' empresa.
Namespace UAUApi.Models.Anexo
    Public Class RetornaMensRestricaoOcorrenciaVinculoRequest

        Public Property enumoco_restricao As EnumOcorrenciaRestricao
        Public Property chave As String
        Public Property empresa As Int16
    End Class
End Namespace
