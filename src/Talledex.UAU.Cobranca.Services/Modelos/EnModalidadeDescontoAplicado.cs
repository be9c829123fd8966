/*
 * Discount modes are numbered from 1, so the default value 0 matches none. Modes 1 and 2 apply
 * until a date; modes 3 to 6 apply per day of early payment.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Modalidade do desconto aplicado.
    /// </summary>
    public enum EnModalidadeDescontoAplicado
    {
        ValorFixoAteADataInformada = 1,
        PercentualAteADataInformada = 2,
        ValorPorAntecipacaoDiaCorrido = 3,
        ValorPorAntecipacaoDiaUtil = 4,
        PercentualPorAntecipacaoDiaCorrido = 5,
        PercentualPorAntecipacaoDiaUtil = 6
    }
}
