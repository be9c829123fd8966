''' <summary>
''' Carries one member of a commission structure: the person, the role, the commission percentage
''' and value, and several Byte flag fields. Callers either use the empty constructor and set
''' properties one by one, or pass all thirteen values in order to the full constructor.
''' </summary>
Public Class IntegranteEstruturaComissaoDTO

    ''' <summary>
    ''' Leaves strings as Nothing and numbers as zero, so the object can be filled property by
    ''' property.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies each argument into the property of the same name. The parameters share names with the
    ''' properties, so Me is needed to assign to the property rather than to the parameter itself.
    ''' </summary>
    Public Sub New(CodigoPessoa As Double,
                   NomePessoa As String,
                   DescricaoCargo As String,
                   PercentualComissao As Double,
                   ValorComissao As Double,
                   TipoPagamento As Byte,
                   TipoLancamento As Byte,
                   CodigoCargo As String,
                   Recebimento As Byte,
                   ProcessaPagamento As Byte,
                   Estrutura As Byte,
                   Captador As Byte,
                   GerarComissao As Byte)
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

    Property CodigoPessoa As Double
    Property NomePessoa As String
    Property DescricaoCargo As String
    Property PercentualComissao As Double
    Property ValorComissao As Double
    Property TipoPagamento As Byte
    Property TipoLancamento As Byte
    Property CodigoCargo As String
    Property Recebimento As Byte
    Property ProcessaPagamento As Byte
    Property Estrutura As Byte
    Property Captador As Byte
    Property GerarComissao As Byte

End Class
