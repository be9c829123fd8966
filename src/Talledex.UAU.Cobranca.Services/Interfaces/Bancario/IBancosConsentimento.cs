using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface dos bancos com consentimento.
    /// </summary>
    public interface IBancosConsentimento
    {
        #region Propriedades

        /// <summary>
        /// ID da integração em produção.
        /// </summary>
        int IDProducao { get; }

        /// <summary>
        /// ID da integração em homologação.
        /// </summary>
        int IDHomologacao { get; }

        /// <summary>
        /// Indica se o ambiente é de produção.
        /// </summary>
        bool AmbienteProducao { get; set; }

        /// <summary>
        /// Número do banco.
        /// </summary>
        int Numero { get; }

        /// <summary>
        /// Descrição do banco.
        /// </summary>
        string Descricao { get; }

        /// <summary>
        /// Usuário do cadastro.
        /// </summary>
        string UsuarioCadastro { get; set; }

        #endregion

        #region Métodos

        /// <summary>
        /// Saves the bank integration record for the current environment.
        /// </summary>
        void GravarIntegracao();

        /// <summary>
        /// Saves the configuration items of the integration.
        /// </summary>
        void GravarIntegracaoConfig();

        /// <summary>
        /// Lists the companies visible to the given user.
        /// </summary>
        IEnumerable<IEmpresas> ConsultarEmpresas(string usuario);

        /// <summary>
        /// Returns the configuration items; the return type is an array.
        /// </summary>
        IIntegracaoConfig[] GetItensIntegracaoConfig();

        /// <summary>
        /// Reads the account configuration as a bank-specific type T, which must implement
        /// IBancosConsentimentoConfig.
        /// </summary>
        T GetItemIntegracaoConfigPersonalizado<T>(string conta) where T : class, IBancosConsentimentoConfig;

        /// <summary>
        /// Reads the consent scopes of the account into a bank-specific type T.
        /// </summary>
        T ObterEscopos<T>(string conta) where T : class, IBancosConsentimentoConfig;

        #endregion
    }
}
