' Plain property-only data classes with no behavior of their own, so every total, count and page
' number is only as consistent as the code that fills it. One supplier class repeats another's
' fields and adds item and installment lists. The confirmation classes nest three deep: a grouped
' page holds a list of per-company groups, and each group holds a list of single confirmation
' records.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Cotacao.CriacaoVenda
Namespace IntegracaoMobileAPI.Cotacao.DTOs

    ''' <summary>
    ''' ComVisible(False) hides this class from COM clients even if the assembly is COM-visible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class EmpresaSimulacaoDTO

        Public Property Cotacao As Integer
        Public Property Simulacao As Integer
        Public Property CodigoEmpresa As Integer
        Public Property NomeEmpresa As String
        ''' <summary>
        ''' SubTotal, Desconto, ValorTransporte, Total and TotalComDifICMS are stored independently,
        ''' and nothing here derives one from the others.
        ''' </summary>
        Public Property SubTotal As Double
        Public Property Quantidade As Double
        Public Property DifAliqICMS As Double
        Public Property Desconto As Double
        Public Property ValorTransporte As Double
        Public Property Total As Double
        Public Property TotalComDifICMS As Double

    End Class

    ''' <summary>
    ''' Same numeric fields as the company class, but keyed by supplier and carrying a Condicao
    ''' code.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class FornecedorSimulacaoDTO

        Public Property Cotacao As Integer
        Public Property Simulacao As Integer
        Public Property CodigoFornecedor As Integer
        Public Property Condicao As Integer
        Public Property NomeFornecedor As String
        Public Property SubTotal As Double
        Public Property Quantidade As Double
        Public Property DifAliqICMS As Double
        Public Property Desconto As Double
        Public Property ValorTransporte As Double
        Public Property Total As Double
        Public Property TotalComDifICMS As Double

    End Class

    ''' <summary>
    ''' Gets every member of CotacaoDTO and adds only a simulation count.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class CotacaoMobDTO
        Inherits CotacaoDTO

        Public Property QuantidadeSimulacao As Integer

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AprovacaoSimulacaoDTO

        ''' <summary>
        ''' Int16 here, while CodigoEmpresa is Integer elsewhere, so copying a value above 32767
        ''' from those classes throws an OverflowException.
        ''' </summary>
        Public Property CodigoEmpresa As Int16
        Public Property CodigoObra As String
        Public Property NumeroSimulacao As Integer
        Public Property NumeroCotacao As Integer

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ConfirmacaoSimulacaoDTO

        Public Property NomeUsuario As String
        Public Property DataAprovacao As Date

    End Class

    ''' <summary>
    ''' Has no ComVisible attribute, so it follows the assembly's default COM visibility.
    ''' </summary>
    Public Class FornecedorSimulacaoDTO2
        Public Property Cotacao As Integer
        Public Property Simulacao As Integer
        Public Property CodigoFornecedor As Integer
        Public Property Condicao As Integer
        Public Property NomeFornecedor As String
        Public Property SubTotal As Double
        Public Property Quantidade As Double
        Public Property DifAliqICMS As Double
        Public Property Desconto As Double
        Public Property ValorTransporte As Double
        Public Property Total As Double
        Public Property TotalComDifICMS As Double


        ''' <summary>
        ''' Itens and Parcelas are never initialized here and stay Nothing until assigned, so check
        ''' them before iterating.
        ''' </summary>
        Public Property Itens As List(Of ItemSimulacaoDTO)

        Public Property Parcelas As List(Of ParcelaSimulacaoDTO)
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class CotacaoConfirmacaoDTO

        Public Property CodigoEmpresa As Short
        Public Property DescricaoEmpresa As String
        Public Property CodigoObra As String
        Public Property DescricaoObra As String
        Public Property NumeroCotacao As Integer
        Public Property DescricaoCotacao As String
        Public Property NumeroSimulacao As Integer
        Public Property TipoCotacao As System.Int16
        Public Property DescricaoTipoCotacao As String
        Public Property SubTotal As System.Double
        Public Property ValorDesconto As System.Double
        Public Property ValorTransporte As System.Double
        Public Property ValorTotal As System.Double
        Public Property ValorDifAliqICMS As Double
        Public Property TotalDifAliqICMS As Double
        Public Property DataVencimento As Date
        ''' <summary>
        ''' Byte holds only 0 to 255, and the same limit applies to condicaoPagamento.
        ''' </summary>
        Public Property AprovacaoSeqUsuario As Byte
        Public Property CasasDecimais As Integer
        Public Property CasasDecimaisQuantidade As Integer
        Public Property TituloCotacao As String
        Public Property DiasTotais As Integer
        Public Property DiasAprovacao As Integer
        Public Property PosicaoDoAprovador As Integer
        Public Property condicaoPagamento As Byte
    End Class

    Public Class CotacaoConfirmacaoPendentePaginadaDTO
        Public Property CodigoEmpresa As Integer
        Public Property DescricaoEmpresa As String
        Public Property CodigoObra As String
        Public Property DescricaoObra As String
        Public Property Quantidade As Integer
        ''' <summary>
        ''' valor_total is a Double but Total is an Integer, so the two cannot be assumed to hold
        ''' the same amount.
        ''' </summary>
        Public Property valor_total As Double
        Public Property Total As Integer
        Public Property QntSimulacoes As Integer
        ''' <summary>
        ''' This is an Integer, but the grouped class holds PrecoSimulacoes as a Double. VB's CInt
        ''' rounds half to even, so 10.5 becomes 10 when copied into this property.
        ''' </summary>
        Public Property PrecoSimulacoes As Integer
        Public Property ListaCotacoesConfirmacoes As List(Of CotacaoConfirmacaoDTO)

    End Class

    Public Class CotacaoConfirmacaoAgrupadaDTO
        ''' <summary>
        ''' Lista is Nothing until assigned, and each entry carries its own nested list of
        ''' confirmations.
        ''' </summary>
        Public Property Lista As List(Of CotacaoConfirmacaoPendentePaginadaDTO)
        ''' <summary>
        ''' Nothing checks that Page stays within 1 to TotalPage.
        ''' </summary>
        Public Property Page As Integer
        Public Property TotalPage As Integer
        Public Property QntSimulacoes As Integer
        Public Property PrecoSimulacoes As Double

    End Class
End Namespace
