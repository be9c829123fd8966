using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    /// <summary>
    /// Efetua a criação do instrumento para CRUD do Consentimento de Entidade a Banco/Empresa
    /// </summary>
    public interface IBancosConsentimentoService
    {
        /// <summary>
        /// Cria instancia de <see cref="IIntegracao"/>, Integração Bancária.
        /// </summary>
        /// <returns>Instancia para ser utilizada em consulta.</returns>
        IIntegracao CreateNewIIntegracao();

        /// <summary>
        /// Cria instancia de <see cref="IIntegracaoConfig"/>, Integração Bancária.
        /// </summary>
        /// <returns>Instancia para ser utilizada em consulta.</returns>
        IEnumerable<IIntegracaoConfig> CreateNewListIntegracaoConfig();

        /// <summary>
        /// Consulta entidades <see cref="IIntegracao"/>, Integração Bancária.
        /// </summary>
        /// <param name="nome_int">Como é na Integração Bancária</param>
        /// <param name="descr_int">Descrição da Integração Bancária</param>
        /// <returns>Retorna uma Lista de Registros que possam satisfazer os Filtros informados, caso contrario nulo.</returns>
        IEnumerable<IIntegracao> ConsultarIntegracao(string nome_int, string descr_int);

        /// <summary>
        /// Cria instancia de <see cref="IIntegracaoConfig"/>, Configuração de Integração Bancária.
        /// </summary>
        /// <returns>Instancia de Configuração de Integração Bancária.</returns>
        IIntegracaoConfig CreateNewIntegracaoConfig();

        /// <summary>
        /// Cria instancia de <see cref="IIntegracaoEmpresaBanco"/>, Integração Empresa / Banco Bancária.
        /// </summary>
        /// <returns>Instancia de Configuracão do Consentimento entre Empresa/Banco Bancária.</returns>
        IIntegracaoEmpresaBanco CreateNewIntegracaoEmpresaBanco();

        /// <summary>
        /// Cria instancia de <see cref="IIntegracaoEmpresaBancoConfig"/>, Configuração das Integrações entre e Empresa/Banco Bancária.
        /// </summary>
        /// <returns>Instancia de Configuracão do Consentimento entre Empresa/Banco Bancária.</returns>
        IIntegracaoEmpresaBancoConfig CreateNewIntegracaoEmpresaBancoConfig();

        /// <summary>
        /// Busca Empresas em que o usuario possui permissão.
        /// </summary>
        /// <param name="usuario">Usuario</param>
        /// <returns>Lista de Empresas liberadas para o usuario</returns>
        IEnumerable<IEmpresas> ConsultarEmpresas(string usuario);

        /// <summary>
        /// Consulta as configurações da integração que possa ser utilizado em consentimento
        /// </summary>
        /// <param name="num_int">Código da Integração</param>
        /// <returns>Configuração a ser utilizada na Consignação Bancária</returns>
        IEnumerable<IIntegracaoConfig> ConsultarConfiguracaoConsentimento(int num_int);

        /// <summary>
        /// Grava Integração no Banco de Dados <see cref="IIntegracao"/>, Brancos Digitais.
        /// </summary>
        /// <param name="integracao">Grava integrações no Banco de Dados</param>
        /// <returns>Código da Integração</returns>
        int GravarIntegracao(IIntegracao integracao);

        /// <summary>
        /// Grava Configurações da Integração no Banco de Dados <see cref="IIntegracaoConfig"/>, Configuração de Integrações Brancos Digitais.
        /// </summary>
        /// <param name="num_int">Código de identificação da Integração</param>
        /// <param name="configuracao">Grava Configurações da Integração no Banco de Dados</param>
        void GravarIntegracaoConfig(int num_int, IIntegracaoConfig[] configuracao);


        /// <summary>
        /// Grava as Chaves RSA no Banco de Dados.
        /// </summary>
        /// <param name="dados">Chaves Públicas / Privadas</param>
        /// <returns>Código sequencial de configuração da integração</returns>
        long GravarChavesRSA(IIntegracaoConfig dados);

        /// <summary>
        /// Carrega as Chaves Públicas / Privadas RSA do Sistema
        /// </summary>
        /// <param name="numeroIntegracao">Número da Integração do UAU</param>
        /// <returns>Chaves Públicas / Privadas RSA</returns>
        IEnumerable<IIntegracaoConfig> CarregarChavesRSA(int numeroIntegracao);

        /// <summary>
        /// Retorna o número da Integração
        /// </summary>
        /// <param name="nomeIntegacao">Nome da Integração</param>
        /// <returns>Número da Integração do UAU</returns>
        int ConsultarNumeroIntegracao(string nomeIntegacao);

        /// <summary>
        /// Lista de empresas de acordo com o número informado
        /// </summary>
        /// <param name="empresa">Número da empresa no UAU</param>
        /// <returns>Lista de Empresas</returns>
        IEnumerable<IEmpresaPorCodigoDto> ConsultarDadosBasicosEmpresasPorFiltro(int empresa);

        /// <summary>
        /// Consultar Nome do Banco
        /// </summary>
        /// <param name="numeroBanco">Número do Banco</param>
        /// <returns>Nome do Banco</returns>
        IEnumerable<IBancos> ConsultarNomeBanco(int numeroBanco);

        /// <summary>
        /// Consulta as configurações de Empresa/Banco Bancário referente ao Consentimento.
        /// </summary>
        /// <param name="empresa">Número da Empresa</param>
        /// <param name="banco">Número do Banco Bancario</param>
        /// <returns>Retorno da Consulta de Configuração do Consentimento Bancario.</returns>
        Dictionary<String, String> ConsultarIntegracaoEmpresaBancoConfig(int empresa, int banco);

        /// <summary>
        /// Busca a Chave Privada para consulta e descriptografar os dados, para uso interno.
        /// </summary>
        /// <returns>Chave Privada</returns>
        string ConsultarChavePrivada();
        /// <summary>
        /// Looks up a state record by description within the country code.
        /// </summary>
        string ConsultaCadastroUF(string descUF, string codigoNacao);
        /// <summary>
        /// Grava Cadastro de Integração Bancária.
        /// </summary>
        /// <param name="dados">IntegracaoEmpresaBanco a ser gravada.</param>
        /// <returns>Codigo da Integração Bancario.</returns>
        long GravarIntegracaoEmpresaBanco(IIntegracaoEmpresaBanco dados);

        /// <summary>
        /// Grava Configurações da Integração Bancária.
        /// </summary>
        /// <param name="dados">IntegracaoEmpresaBancoConfig a ser gravada.</param>
        void GravarIntegracaoEmpresaBancoConfig(IIntegracaoEmpresaBancoConfig dados);

        /// <summary>
        /// Consulta Data Última Atualização do Consentimento Bancario
        /// </summary>
        /// <param name="empresa">Número da Empresa</param>
        /// <param name="banco">Número do Banco</param>
        DateTime ConsultarDataAtualizacao(int empresa, int banco);

        /// <summary>
        /// Exclui Configurações do Consentimento Bancário para Empresa sem integração bancária.
        /// </summary>
        /// <param name="empresa">Número da Empresa</param>
        /// <param name="banco">Número do Banco</param>
        void ExcluirIntegracaoEmpresaBancoConfig(int empresa, int banco);

        /// <summary>
        /// Exclui Cabeçalho do Consentimento Bancário para Empresa sem integração bancária.
        /// </summary>
        /// <param name="empresa">Número da Empresa</param>
        /// <param name="banco">Número do Banco</param>
        void ExcluirIntegracaoEmpresaBanco(int empresa, int banco);

        /// <summary>
        /// Atualiza a data da última alteração Consentimento Bancário
        /// </summary>
        /// <param name="empresa">Número da Empresa</param>
        /// <param name="banco">Número do Banco</param>
        void AtualizarIntegracaoEmpresaBanco(int empresa, int banco);

        /// <summary>
        /// Atualiza o valor da configuração do Consentimento Bancário
        /// </summary>
        /// <param name="empresa">Número da Empresa</param>
        /// <param name="banco">Número do Banco</param>
        /// <param name="configuracao">Descrição da Configuração</param>
        /// <param name="valor">Valor a ser atualizado</param>
        void AtualizarIntegracaoEmpresaBancoConfig(int empresa, int banco, string configuracao, string valor);

        /// <summary>
        /// Busca os dados do Usuario logado
        /// </summary>
        /// <param name="usuarioUAU">Id do Usuario do UAU</param>
        /// <returns>Entidade Usuario</returns>
        IEnumerable<IUsuarios> BuscarDadosUsuarioLogado(string usuarioUAU);

        /// <summary>
        /// Criação instancia Envio de Controle de Integração <see cref="IEnviosIntegracoes"/>.
        /// </summary>
        /// <returns>Instancia de IEnviosIntegracoes</returns>
        IEnviosIntegracoes CreateNewEnviosIntegracoes();

        /// <summary>
        /// Grava os dados do envio de Controle de Integração
        /// </summary>
        /// <param name="dados">Instancia de IEnviosIntegracoes com os dados para gravação</param>
        void GravarEnviosIntegracoes(IEnviosIntegracoes dados);
    }
}
