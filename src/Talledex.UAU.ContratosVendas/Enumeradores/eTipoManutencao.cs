/*
 * Numbers the kinds of contract maintenance with explicit values 0 to 16 and no gaps.
 */
namespace Talledex.UAU.ContratosVendas.Enumeradores
{
    /// <summary>
    /// Because each value is written out, reordering members is harmless, but renumbering one
    /// changes what any stored or compared integer means.
    /// </summary>
    public enum eTipoManutencao : int
    {
        CancelarVenda = 0,
        RenegociacaoContrato = 1,
        CessaoDireito = 2,
        SimulacaoDistrato = 3,
        AlterarParamVenda = 4,
        AlterarJurParcPrice = 5,
        AcertoFinal = 6,
        RenegociacaoPendente = 7,
        CessaoDireitoPendente = 8,
        RenegociacaoPendenteComBoleto = 9,
        RenegociacaoParcelasPendente = 10,
        RenegociacaoParcelasPendenteComBoleto = 11,
        RenegociacaoParcelas = 12,
        RecebimentoParcial = 13,
        DevolucaoRecebParcial = 14,
        DevolucaoRecebParcialEstorno = 15,
        CancelamentoAluguel = 16
    }
}
