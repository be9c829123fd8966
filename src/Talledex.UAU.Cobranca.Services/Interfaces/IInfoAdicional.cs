namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    /// <summary>
    /// Interface das informações adiconais.
    /// </summary>
    public interface IInfoAdicional
    {
        #region Propriedades

        /// <summary>
        /// Nome.
        /// </summary>
        string Nome
        {get;
            // Label of an extra name/value pair sent with the Pix charge.
            set;}

        /// <summary>
        /// Valor.
        /// </summary>
        string Valor
        {get;
            // Text shown for the label; it is kept as a string whatever the content.
            set;
        }

        #endregion
    }
}
