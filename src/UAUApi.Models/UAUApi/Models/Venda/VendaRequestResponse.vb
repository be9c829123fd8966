' Sale types: interfaces for any class exposing a person's code and name, or a customized unit's
' code, company, number and obra. The enums cover billing, maintenance operation, history source,
' installment discount, receipt origin and receipt kind, each numbered by position from 0.
Namespace UAUApi.Models.Venda
    Public Interface IPessoa
        Property Codigo As Integer
        Property RazaoSocial As String
    End Interface

    Public Interface IUnidadePersonalizada
        Property Codigo() As Integer
        Property Empresa() As Integer
        Property Numero() As Integer
        Property Obra() As String
    End Interface

    ''' <summary>
    ''' Same names and codes as Proposta.TipoCobrancaBancaria, so a cast between them keeps the
    ''' meaning.
    ''' </summary>
    Public Enum TipoCobrancaBancaria
        Boleto
        Carne
    End Enum

    ''' <summary>
    ''' Codes run by position from CancelarVenda 0 to CancelamentoAlugueis 16, so inserting an
    ''' operation mid-list shifts every later code.
    ''' </summary>
    Public Enum TipoManutencao
        CancelarVenda
        RenegociarContrato
        CessaoDireito
        SimulacaoDistrato
        AlterarParametroVenda
        AlterarJurosParcelaPrice
        AcertoFinal
        RenegociacaoPendente
        CessaoDireitoPendente
        RenegociacaoPendenteEmissaoBoleto
        RenegociacaoParcelasPendente
        RenegociacaoParcelasPendenteEmissaoBoleto
        RenegociacaoParcelas
        RecebimentoParcial
        DevolucaoRecebimentoParcial
        DevolucaoRecebimentoParcialComEstorno
        CancelamentoAlugueis
    End Enum

    Public Enum VendaHistorico
        Vendas                    ' Pega Informações de Vendas e Vendas de Produto Personalizado
        ItensVenda                ' Pega Informações de Itens Vendidos e de Itens de Produto Personalizado
        ContasReceber
        PlanoIndexador
        VendaClientes
        VendaImposto
        VendasSeguro
        VendasLogParc
    End Enum

    Public Enum TipoDescontoParcela
        Fixo
        Simples
        Acumulado
        Composto
    End Enum

    Public Enum OrigemRecebimento
        Venda
        Proposta
    End Enum

    ''' <summary>
    ''' TotalParcelas 0 through TotalResiduo 3, by position.
    ''' </summary>
    Public Enum TipoRecebimento
        TotalParcelas
        ParteParcelas
        TotalParcParteRes
        TotalResiduo
    End Enum

End Namespace
