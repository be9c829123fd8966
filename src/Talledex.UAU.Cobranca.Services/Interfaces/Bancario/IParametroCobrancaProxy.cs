using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface do proxy dos parâmetros de cobrança.
    /// </summary>
    public interface IParametroCobrancaProxy
    {
        #region Métodos

        /// <summary>
        /// Consulta os parâmetros de cobrança do banco e da empresa.
        /// </summary>
        IParametroCobrancaDto[] ConsultarParametroCobranca(int codBanco, int codEmpresa);

        #endregion
    }
}
