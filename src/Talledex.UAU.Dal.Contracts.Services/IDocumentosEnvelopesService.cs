using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Dal.Contracts.Services
{
    /// <summary>
    /// Signing envelopes: one envelope holds documents, and the documents hold signatures. Each
    /// envelope may be tied to a sale, payment process or person.
    /// </summary>
    public interface IDocumentosEnvelopesService
    {
        /// <summary>
        /// The envelope, its documents and its signatures are saved together in one call.
        /// </summary>
        void GravarEnvelopeAssinaturaDocumentos(IEnvelopes envelope, IEnvelopesDocs[] documentos, IEnvelopesAssinaturas[] assinaturas);
        DataTable ConsultarProcessoVincDocumentID(string NumEnv);

        /// <summary>
        /// Metodo utilizado para gravar no envelope os dados do processo de venda vinculada
        /// </summary>
        void GravarEnvelopeProcessoVincVenda
            (
                int numEnv, string empresa, string obra,
                string venda
            );
        /// <summary>
        /// Metodo utilizado para gravar no envelope os dados do processo de venda vinculada e cessao vinculada
        /// </summary>
        void GravarEnvelopeProcessoVincVenda
            (
                int numEnv, string empresa, string obra,
                string venda, string vendaHistorico = null
            );

        /// <summary>
        /// Metodo utilizado para gravar no envelope os dados do processo de pagamento vinculado
        /// </summary>
        void GravarEnvelopeProcessoVincPgto
            (
                int numEnv, string empresa, string obra,
                string processo
            );

        /// <summary>
        /// Metodo utilizado para gravar no envelope os dados do processo de pessoa vinculada
        /// </summary>
        void GravarEnvelopeProcessoVincPessoa
            (
                int numEnv, string codPessoa
            );

        /// <summary>
        /// Every filter besides chavesIntegracao is optional, and null means the filter is not
        /// applied. status is an int here but a string in ConsultarDocumentosEnviados.
        /// </summary>
        DataTable ConsultarAssinaturasEnviadas(string chavesIntegracao, int? codigoDoEnvelope = null, int? status = null,
                                                System.DateTime? dataInicio = null, System.DateTime? dataFim = null);
        /// <summary>
        /// IsGestao and listProcSemPerm are extra filters. listProcSemPerm lists the processes the
        /// user may not access.
        /// </summary>
        DataTable ConsultarDocumentosEnviados(string chavesIntegracao, int? codigoDoEnvelope = default(int?), string status = null,
                                                System.DateTime? dataInicio = default(System.DateTime?), System.DateTime? dataFim = default(System.DateTime?),
                                               string servicosAssinatura = null, bool IsGestao = false, string listProcSemPerm = null);
        DataTable ConsultarDocumentosEnviadosProcessosVinculados(int tipoProcesso, int empresa, string obra, string codigo);
        IEnvelopesDocs infoEnvelopesDocsParametroExterno(string nome_int, string parametroExterno_envd);
        IEnvelopesDocsDto CreateNewEnvelopesDocsDto();
        IEnumerable<IPessoasEmailDto> ConsultarPessoasEmailCategoria(string CodCat_cp);
        IEnumerable<IPessoasEmailDto> ConsultarPessoasEmail();
        IEnumerable<ICategoriaPessoasEmailDto> ConsultarCategoriaPessoasEmail();
        /// <summary>
        /// Signatures by document number (numEnvd_enva). The method below gives signatures by
        /// envelope number.
        /// </summary>
        IEnumerable<IEnvelopesAssinaturas> ConsultarAssinaturas(int numEnvd_enva);
        IEnumerable<IEnvelopesAssinaturas> ConsultarAssinaturasPorEnvelope(int numEnv_envd);
        IEnumerable<IEnvelopesDocs> ConsultarDocumentos(int numEnv_envd);
        /// <summary>
        /// Looks up by external number, and the overload without numInt_env does not limit the
        /// lookup to one integration.
        /// </summary>
        IEnvelopes ConsultarEnvelopePorNumeroExterno(int numInt_env, string numExterno_env);
        IEnvelopes ConsultarEnvelopePorNumeroExterno(string numExterno_env);
        IEnvelopes ConsultarEnvelopePorNum_env(int num_env);
        /// <summary>
        /// tipoProcessoVinc_env is optional, so an envelope can be created without a linked process
        /// type.
        /// </summary>
        IEnvelopes EnvelopesCreateNew(int numInt_env, string descricao_env, string numExterno_env, byte status_env, int? tipoProcessoVinc_env = null);
        void AlterarEnvelope(IEnvelopes value);
        void AlterarAssinaturas(IEnvelopesAssinaturas value);
        IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas();
        IEnvelopes CreateNewEnvelopes();

        /// <summary>
        /// Busca as vendas para preencher a combo do processo vinculado a documentos digitais
        /// </summary>
        /// <param name="empresa">Empresa Vinculada ao processo</param>
        /// <param name="obra">Obra Vinculada ao Processo</param>
        /// <returns>Dados das Vendas</returns>
        IEnumerable<IVendas> ConsultarVendasProcesso(int empresa, string obra);
        /// <summary>
        /// Busca as cessões de direito para preencher a combo do processo vinculado a documentos digitais
        /// </summary>
        /// <param name="empresa">Empresa Vinculada ao processo</param>
        /// <param name="obra">Obra Vinculada ao Processo</param>
        /// <returns>Dados das Vendas_His</returns>
        IEnumerable<IVendaHist> ConsultarCessaoDireitoProcesso(int empresa, string obra, string usuario);
        /// <summary>
        /// Busca os distratos para preencher a combo do processo vinculado a documentos digitais
        /// </summary>
        /// <param name="empresa">Empresa Vinculada ao processo</param>
        /// <param name="obra">Obra Vinculada ao Processo</param>
        /// <returns>Dados das Vendas_Distrato</returns>
        IEnumerable<IVendaDistrato> ConsultarDistratoProcesso(int empresa, string obra, string usuario);
        /// <summary>
        /// Busca as Recegociações para preencher a combo do processo vinculado a documentos digitais
        /// </summary>
        /// <param name="empresa">Empresa Vinculada ao processo</param>
        /// <param name="obra">Obra Vinculada ao Processo</param>
        /// <returns>Dados das Vendas_His</returns>
        IEnumerable<IVendaHist> ConsultarRecegociacaoProcesso(int empresa, string obra, string usuario);
        /// <summary>
        /// Busca as pessoas para preencher a combo do processo vinculado a documentos digitais
        /// </summary>
        /// <returns>Dados dos Pessoas</returns>
        IEnumerable<IPessoas> ConsultarPessoasProcesso();
        /// <summary>
        /// Busca os processos de pagamento para preencher a combo do processo vinculado a documentos digitais
        /// </summary>
        /// <param name="empresa">Empresa Vinculada ao processo</param>
        /// <param name="obra">Obra Vinculada ao Processo</param>
        /// <returns>Dados dos Processos</returns>
        IEnumerable<IDadosProcPagamentoChaveDTO> ConsultarDadosProcPagamentoProcesso(int empresa, string obra,
                                                                                     string usuario);

        /// <summary>
        /// Processos configurados nas integracoes
        /// </summary>
        /// <param name="processosSemPerm">Processos que o usuario logado nao tem acesso</param>
        /// <returns>Processos configurados</returns>
        IEnumerable<IIntegracaoOpcoesAvancadas> ConsultarProcessosConfigurados(string processosSemPerm);
    }
}
