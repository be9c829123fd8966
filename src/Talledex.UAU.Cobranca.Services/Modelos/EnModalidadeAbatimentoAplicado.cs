namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Modalidade do abatimento aplicado.
    /// </summary>
    public enum EnModalidadeAbatimentoAplicado
    {
        /// <summary>
        /// Fixed amount, as opposed to a percentage.
        /// </summary>
        ValorFixo = 1,
        Percentual = 2
    }
}
