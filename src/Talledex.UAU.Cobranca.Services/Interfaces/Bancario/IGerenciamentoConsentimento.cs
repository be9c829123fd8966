/*
 * Declares the service for bank integrations and their consent. It lists the available
 * IBancosConsentimento integrations, looks up billing standards, companies and banks, and runs the
 * consent, account-validation and token steps, each of which returns IResultValue<bool>. It also
 * covers key and certificate work for online boletos, and per-company, per-bank integration
 * records with their key/value configuration. The start, finish and validation steps all take the
 * same environment flag, bank number, billing standard, account and company, so one selection can
 * be passed through each call.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.Cobranca.Services.Interfaces.Bancario
{
    /// <summary>
    /// Interface do gerenciamento de consentimentos e integrações bancárias.
    /// </summary>
    public interface IGerenciamentoConsentimento
    {
        #region Métodos

        IBancosConsentimento[] ObterTodasIntegracoesBancario();

        List<IParametroCobrancaDto> ConsultarPadraoCobranca(int codBanco, int codEmpresa);

        IEnumerable<IEmpresas> ConsultarEmpresas(string usuarioLogado);

        /// <summary>
        /// URLConsentimento is an out parameter, so the address for the user comes back alongside
        /// the result, not inside it.
        /// </summary>
        IResultValue<bool> ExecutarOperacaoConsentimentoInicial(bool ambienteProducao, int NumBanco, int NumPadraoCobranca, string conta, int empresa, out string URLConsentimento);

        IResultValue<bool> ExecutarOperacaoConsentimentoFinal(bool ambienteProducao, int NumBanco, int NumPadraoCobranca, string conta, int empresa);

        IResultValue<bool> ExcluirConsentimento(bool ambienteProducao, int NumBanco, int NumPadraoCobranca, int empresa);

        IResultValue<bool> ValidarContaAtiva(bool ambienteProducao, int NumBanco, int NumPadraoCobranca, string conta, int empresa, bool exibirMensagemCompleta = false);

        /// <summary>
        /// Token generation is keyed only by environment, bank and account; it takes no billing
        /// standard or company.
        /// </summary>
        IResultValue<bool> ExecutarOperacaoGeracaoToken(bool ambienteProducao, int NumBanco, string conta);

        /// <summary>
        /// The caller picks the concrete config type for both generic lookups; it must be a class
        /// that implements IBancosConsentimentoConfig.
        /// </summary>
        T ObterConfiguracaoPadraoCobranca<T>(bool ambienteProducao, int NumBanco, string conta) where T : class, IBancosConsentimentoConfig;

        T ObterDadosConfig<T>(bool ambienteProducao, int numBanco, string conta) where T : class, IBancosConsentimentoConfig;

        void GerarChavesRSA();

        IEnumerable<IIntegracaoConfig> CarregarChavesRSA();

        IEnumerable<IEmpresaPorCodigoDto> ConsultarDadosBasicosEmpresasPorFiltro(int empresa);

        IEnumerable<IBancos> ConsultarNomeBanco(int numeroBanco);

        Dictionary<string, string> ConsultarIntegracaoEmpresaBancoConfig(int empresa, int banco);

        /// <summary>
        /// Returns bytes rather than text, the same type that DecriptografiaAES takes as its key.
        /// </summary>
        byte[] DecriptografiaRSA(string base64Input, string privateKey);

        string DecriptografiaAES(byte[] key, string cipherText);

        string ConsultarChavePrivada();

        string ConsultaCadastroUF(string descUF, string codigoNacao);

        string GerarCertificadoBoletoOnline(string CN, string OU, string L, string ST, string chavePrivada);

        string ObterCertificadoBase64(string chavePrivada, string beginRequest);

        /// <summary>
        /// The long it returns has the type of the idIntegracao that
        /// GravarIntegracaoEmpresaBancoConfig takes, while the update and delete methods find
        /// records by company and bank instead.
        /// </summary>
        long GravarIntegracaoEmpresaBanco(int empresa, int banco, string usr);

        void GravarIntegracaoEmpresaBancoConfig(long idIntegracao, string Configuracao, string Valor);

        IResultado EnviarArquivoCSR(string csr, string token);

        IResultado RenovarArquivoCSR(string csr, string token, string certificado);

        IResultadoAutenticacaoItau ObterToken(string UrlAutenticacao, string ClientId, string ClientSecret, string certificado);

        DateTime ConsultarDataAtualizacao(int empresa, int banco);

        void ExcluirIntegracaoEmpresaBancoConfig(int empresa, int banco);

        void ExcluirIntegracaoEmpresaBanco(int empresa, int banco);

        void AtualizarIntegracaoEmpresaBanco(int empresa, int banco);

        void AtualizarIntegracaoEmpresaBancoConfig(int empresa, int banco, string configuracao, string valor);

        /// <summary>
        /// The bool gives the verdict, and mensagemRetorno carries the text back through an out
        /// parameter.
        /// </summary>
        bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno);

        IResultado EnvioBancoConsentimento(string companyDocument, string companyName, string userSystem, string userName, string userEmail, string customerCode, string consentTerm, string tenantPlatform, string origin);

        IEnumerable<IUsuarios> BuscarDadosUsuarioLogado(string usuarioUAU);

        void GravarConsentimentoBtg(string usuario, DateTime dataAcao, string dadosEnvio, string DestinoEnvio, string OrigemEnvio);

        #endregion
    }
}
