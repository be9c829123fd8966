namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface do Valor.
    /// </summary>
    public interface IValor
    {
        /// <summary>
        /// Valor original.
        /// </summary>
        double Original { get; set; }

        /// <summary>
        /// Valor do abatimento.
        /// </summary>
        double Abatimento {get;set;}

        /// <summary>
        /// Desconto
        /// </summary>
        short Desconto { get; set; }

        /// <summary>
        /// Juros.
        /// </summary>
        double Juros { get; set; }

        /// <summary>
        /// Multa.
        /// </summary>
        double Multa { get; set; }
    }
}
