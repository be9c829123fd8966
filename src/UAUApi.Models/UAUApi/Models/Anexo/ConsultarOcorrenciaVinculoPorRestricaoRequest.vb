' Pairs an EnumOcorrenciaRestricao with chave and an Int16 empresa, which limits empresa to -32768
' through 32767.
Namespace UAUApi.Models.Anexo
    Public Class ConsultarOcorrenciaVinculoPorRestricaoRequest

        Public Property enumoco_restricao As EnumOcorrenciaRestricao
        Public Property chave As String
        Public Property empresa As Int16
    End Class
End Namespace
