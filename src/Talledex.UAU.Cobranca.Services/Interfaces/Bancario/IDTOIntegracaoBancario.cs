using System;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// DTO da integração bancária.
    /// </summary>
    public interface IDTOIntegracaoBancario
    {
        #region Propriedades

        /// <summary>
        /// Número do banco.
        /// </summary>
        int NumeroBanco { get; }

        /// <summary>
        /// Descrição do banco.
        /// </summary>
        string Descricao { get; }

        /// <summary>
        /// Tipo da integração.
        /// </summary>
        Type Tipo { get; }

        #endregion
    }
}
