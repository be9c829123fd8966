Namespace DTOs
''' <summary>
''' One commission of a sale in the sales assistant: who receives it, the amount and its
''' adjustments, payment and release data, and the installment it is tied to. The enumerated fields
''' hold the numeric values of EnumeradoresVenda (SimNao, StatusComissao, TipoDePagamentoDaComissao,
''' TipoLancamentoDoControleDeComissao). Exposed through COM like the other assistant DTOs.
''' </summary>
<ComClass()>
    Public Class DTOAssistenteVendaComissao

        Property NumeroComissao As Integer
        Property CodigoPessoa As Integer
        Property CpfCnpjDaPessoa As String
        Property CodigoDoCargo As String
        Property NomeDoCargo As String
        Property ValorDaComissao As Double
        Property PorcentagemComissao As Double
        Property PorcentagemVenda As Double
        Property TotalComissao As Double
        Property ParcelamentoAut As Byte
        Property StatusComissao As Byte
        Property GerarProcessoDePagamento As Byte
        Property TipoDePagamento As Byte
        Property TipoDeLancamento As Byte
        Property DataPagamento As Date
        Property DataPrevistaPagamento As Date
        Property DataLiberacaoDaComissao As Date
        Property UsuarioLiberacao As String
        Property UsuarioRealizouPagamento As String
        Property UsuarioCancelouComissao As String
        Property DataCancelamentoDaComissao As Date
        Property ObservacoesCancelamento As String
        Property DataAcrescimoDaComissao As Date
        Property UsuarioAcrescimo As String
        Property ValorAcrescimo As Double
        Property DataDescontoDoComissao As Date
        Property UsuarioDesconto As String
        Property ValorDesconto As Double
        Property NumeroRecibo As Integer
        Property EmpresaPagamento As Short
        Property BancoPagamento As Short
        Property ContaPagamento As String
        Property NumParcelaVinculada As Integer
        Property NumParcelaGeralVinculada As Integer
        Property TipoParcelaVinculada As String
        Property StatusEscritura As Integer

    End Class
End Namespace
