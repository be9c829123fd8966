using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Interface para padronização de implementações para Empresas de Auditoria
    /// </summary>
    public interface IDocumentosDigitaisIntegracao
    {
        /// <summary>
        /// Retorna apenas as Empresas de Auditoria que foram homologadas
        /// </summary>
        /// <returns></returns>
        List<DTODocumentosDigitais> ListaIntegracoesHomologadas();
        
        /// <summary>
        /// Busca no banco a Integração Ativa com o business na tabela DocumentosDigitaisAtivo
        /// </summary>
        /// <returns></returns>
        String DocumentosDigitaisAtivo();
        
        /// <summary>
        /// Busca no banco a Integração Configurada com o business na tablea DocumentosDigitaisConfigurado
        /// </summary>
        /// <returns></returns>
        String DocumentosDigitaisConfigurado();

        /// <summary>
        /// Grava no banco a Auditoria que o business irá utilizar.
        /// </summary>
        /// <param name="nomeIntegracao"></param>
        /// <param name="nameViewServico"></param>
        void GravarDocumentosDigitaisAtivo(String nomeIntegracao, String nameViewServico);

        /// <summary>
        /// Verificar se a API está carregada corretamente.
        /// </summary>
        /// <returns></returns>
        bool ExisteUauApi();

        /// <summary>
        /// Desativar todos.
        /// </summary>
        void DesativarIntegracoes();

        /// <summary>
        /// Tenta realizar a consulta de uma Integração Ativa.
        /// </summary>
        /// <returns></returns>
        List<DTODocumentosDigitais> ConsultarDocumentosDigitaisAtivos();

        /// <summary>
        /// Retorna a consulta dos envelopes
        /// </summary>
        /// <param name="dataInicio"></param>
        /// <param name="DataFim"></param>
        /// <param name="Status"></param>
        /// <param name="codigoDoEnvelope"></param>
        /// <param name="ServicosAssinatura"></param>
        /// <returns></returns>
        List<DTOEnvelopeDeDocumentos> ConsultarEnvelopesDeDocumentos(DateTime? dataInicio = null, DateTime? DataFim = null, string Status = null, int? codigoDoEnvelope = null, string ServicosAssinatura = null, string listProcSemPerm = null);

        /// <summary>
        /// Retorna a consulta dos envelopes
        /// </summary>
        /// <param name="dataInicio"></param>
        /// <param name="DataFim"></param>
        /// <param name="Status"></param>
        /// <param name="codigoDoEnvelope"></param>
        /// <returns></returns>
        List<DTOSignatariosDoEnvelope> ConsultarSignatariosDoEnvelope(DateTime? dataInicio = null, DateTime? DataFim = null, int? Status = null, int? codigoDoEnvelope = null);

        /// <summary>
        /// Retorna a consulta dos envelopes
        /// </summary>
        /// <param name="tipoProcesso"></param>
        /// <param name="empresa"></param>
        /// <param name="obra"></param>
        /// <param name="codigo"></param>
        /// <returns></returns>
        List<DTOEnvelopeDeDocumentos> ConsultarEnvelopesDeDocumentosProcessosVinculado(int tipoProcesso, int empresa, string obra, string codigo);

        /// <summary>
        /// Retorna os documentos para manipulação
        /// </summary>
        /// <param name="codigoDoEnvelope"></param>
        /// <returns></returns>
        List<IEnvelopesDocs> ConsultarArquivosDoEnvelope(int codigoDoEnvelope);

        /// <summary>
        /// Executado quando se inicia o processo na grid.
        /// </summary>
        void AtualizacaoIniciar();

        /// <summary>
        /// Executado quando se conclui com sucesso o processo na grid
        /// </summary>
        void AtualizacaoFinalizar();

        /// <summary>
        /// Exceutado quando ocorre erro ao processar o processo na grid.
        /// </summary>
        void AtualizacaoCancelar();

        /// <summary>
        /// Busca no banco as pessoasenvelope das categorias
        /// </summary>
        /// <param name="CodCat_cp"></param>
        /// <returns></returns>
        List<IPessoasEmailDto> ConsultaPessoasEnvelopeCategoria(string CodCat_cp);


        /// <summary>
        /// Busca no banco as pessoasenvelope
        /// </summary>
        /// <returns></returns>
        List<IPessoasEmailDto> ConsultaPessoasEnvelope();

        /// <summary>
        /// Busca no banco as categorias pessoasenvelope
        /// </summary>
        /// <returns></returns>
        List<ICategoriaPessoasEmailDto> ConsultaCategoriaPessoasEnvelope();

        /// <summary>
        /// Busca no banco Vendas do Processo
        /// </summary>
        /// <returns></returns>
        List<IVendas> ConsultarVendasProcesso(int empresa, string obra);

        /// <summary>
        /// Busca no banco Vendas Hist do Processo
        /// </summary>
        /// <returns></returns>
        List<IVendaHist> ConsultarCessaoDireitoProcesso(int empresa, string obra);

        /// <summary>
        /// Busca no banco VendasDistrato Hist do Processo
        /// </summary>
        /// <returns></returns>
        List<IVendaDistrato> ConsultarDistratoProcesso(int empresa, string obra);

        /// <summary>
        /// Busca no banco VendasDistrato Hist do Processo
        /// </summary>
        /// <returns></returns>
        List<IVendaHist> ConsultarRecegociacaoProcesso(int empresa, string obra);
        
        /// <summary>
        /// Busca no banco VendasDistrato Hist do Processo
        /// </summary>
        /// <returns></returns>
        List<IPessoas> ConsultarPessoasProcesso();
        
        /// <summary>
        /// Busca no banco os dados da Busca de Processo de Pagamento
        /// </summary>
        /// <returns></returns>
        List<IDadosProcPagamentoChaveDTO> ConsultarDadosProcPagamentoProcesso(int empresa, string obra);
        /// <summary>
        /// Busca no banco os dados dos Processos Configurados no Processo Integrado
        /// </summary>
        /// <returns></returns>
        List<IIntegracaoOpcoesAvancadas> ConsultarProcessosConfigurados(string processosSemPerm);
    }
}
