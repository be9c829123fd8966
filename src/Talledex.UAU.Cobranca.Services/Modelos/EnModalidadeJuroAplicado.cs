/*
 * Interest modes are numbered from 1, so 0 matches none. Modes 1 to 4 count calendar days and 5 to
 * 8 count business days, each as value, daily, monthly and yearly.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Modalidade do juro aplicado.
    /// </summary>
    public enum EnModalidadeJuroAplicado
    {
        ValorDiasCorrido = 1,
        PercentualAoDiaCorrido = 2,
        PercentualAoMesDiasCorrido = 3,
        PercentualAoAnoDiasCorrido = 4,
        ValorDiasUteis = 5,
        PercentualAoDiaUteis = 6,
        PercentualAoMesDiasUteis = 7,
        PercentualAoAnoDiasUteis = 8
    }
}
