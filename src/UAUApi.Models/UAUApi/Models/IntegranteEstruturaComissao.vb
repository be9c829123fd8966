' Commission-structure member whose values can be supplied in two ways. One is the full
' constructor, which takes the same thirteen values as Integrante. The other is the empty
' constructor followed by property setters. RegraLiberacao is the one property that neither
' constructor assigns, so it must always be set separately.
Namespace UAUApi.Models
    Public Class IntegranteEstruturaComissao

        ''' <summary>
        ''' Leaves every property at its default (0 or Nothing), so the object can be filled with an
        ''' object initializer.
        ''' </summary>
        Sub New()

        End Sub

        ''' <summary>
        ''' Assigns the values in parameter order. RegraLiberacao has no parameter and stays 0
        ''' unless it is set afterwards.
        ''' </summary>
        Sub New(CodigoPessoa As Double, NomePessoa As String, DescricaoCargo As String, PercentualComissao As Double,
                ValorComissao As Double, TipoPagamento As Byte, TipoLancamento As Byte, CodigoCargo As String, Recebimento As Byte,
                ProcessaPagamento As Byte, Estrutura As Byte, Captador As Byte, GerarComissao As Byte)
            Me.CodigoPessoa = CodigoPessoa
            Me.NomePessoa = NomePessoa
            Me.DescricaoCargo = DescricaoCargo
            Me.PercentualComissao = PercentualComissao
            Me.ValorComissao = ValorComissao
            Me.TipoPagamento = TipoPagamento
            Me.TipoLancamento = TipoLancamento
            Me.CodigoCargo = CodigoCargo
            Me.Recebimento = Recebimento
            Me.ProcessaPagamento = ProcessaPagamento
            Me.Estrutura = Estrutura
            Me.Captador = Captador
            Me.GerarComissao = GerarComissao
        End Sub

        ''' <summary>
        ''' Double, so whole-number codes stay exact only up to 2^53.
        ''' </summary>
        Public Property CodigoPessoa As Double
        Public Property NomePessoa As String
        Public Property DescricaoCargo As String
        Public Property PercentualComissao As Double
        Public Property ValorComissao As Double
        Public Property TipoPagamento As Byte
        Public Property TipoLancamento As Byte
        Public Property CodigoCargo As String
        Public Property Recebimento As Byte
        Public Property RegraLiberacao As Byte
        Public Property ProcessaPagamento As Byte
        Public Property Estrutura As Byte
        Public Property Captador As Byte
        Public Property GerarComissao As Byte

    End Class
End Namespace
