/*
 * Proxy for receivables lookups: a recordset of proposal holders, company and general
 * configuration flags, and default paths for remittance files and single boletos.
 */
using Talledex.UAU.DAL;

namespace Talledex.UAU.Cobranca.Services.Interfaces.ContasReceber
{
    /// <summary>
    /// Interface do proxy de contas a receber.
    /// </summary>
    public interface IContasReceberProxy
    {
        #region Métodos

        UAUrecordset ConsultarListaTitularesProposta();

        bool ConsultaConfigEmpresa(short empresa);

        bool ConsultarConfigGerais();

        string ConsultarCaminhoPadraoArqRemessa();

        string ValidarCaminhoPadraoBoletoAvulso();

        #endregion
    }
}
