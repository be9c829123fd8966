namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// Modalidade da multa aplicada.
    /// </summary>
    public enum EnModalidadeMultaAplicada
    {
        /// <summary>
        /// Fixed amount or percentage; the integer values are explicit.
        /// </summary>
        ValorFixo = 1,
        Percentual = 2
    }
}
