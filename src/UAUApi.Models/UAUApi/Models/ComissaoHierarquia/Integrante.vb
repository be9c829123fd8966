' Mutable record with no constructor or validation; each value is stored exactly as assigned. It
' carries the same thirteen values, in the same order and types, as IntegranteEstruturaComissao's
' constructor, under shorter names.
Namespace UAUApi.Models.ComissaoHierarquia
    Public Class Integrante
        ''' <summary>
        ''' Held as Double, so a whole-number code stays exact only up to 2^53.
        ''' </summary>
        Public Property CodPessoa As Double
        Public Property NomePessoa As String
        Public Property DescCargo As String
        Public Property PercCom As Double
        Public Property ValorCom As Double
        ''' <summary>
        ''' This and the other Byte properties accept only 0 to 255.
        ''' </summary>
        Public Property TipoPgto As Byte
        Public Property TipoLcto As Byte
        Public Property CodCargo As String
        Public Property Recebimento As Byte
        Public Property ProcessaPgto As Byte
        Public Property Estrututa As Byte
        Public Property Captador As Byte
        Public Property GerarComissao As Byte

    End Class
End Namespace
