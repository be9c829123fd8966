/*
 * Declares the data-access contract for integration records and their configuration entries,
 * attachment category groups and categories, linked-file settings and definitions, custom queries
 * and events. The CreateNew methods hand callers instances typed only by interface, which they
 * fill and pass to the Inserir, Alterar, Gravar or Excluir methods. Configuration entries are
 * written alongside their owning IIntegracao, so that integration has to be obtained first.
 * Category and group inserts return an int, while their Alterar and Excluir counterparts are void.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IGestaoAnexosService
    {
        /// <summary>
        /// These factories give callers an IIntegracao or IIntegracaoConfig without naming a
        /// concrete entity type, ready to be filled for the insert and update methods below.
        /// </summary>
        IIntegracao CreateNewIntegracao();
        IIntegracaoConfig CreateNewIntegracaoConfig();

        /// <summary>
        /// Both overloads have a default argument, so a call with no argument matches both and does
        /// not compile; pass either a number or a name.
        /// </summary>
        IIntegracao ConsultarIntegracao(int num_int = 0);
        IIntegracao ConsultarIntegracao(string nome_int = "");
        IEnumerable<IIntegracao> ConsultarIntegracoes(string[] nome_int);
        IEnumerable<IIntegracaoConfig> ConsultarConfiguracaoConfig(IIntegracao info);
        /// <summary>
        /// Unlike the other two overloads, this one filters by integration names and returns DTOs
        /// rather than IIntegracaoConfig entities.
        /// </summary>
        IEnumerable<IIntegracaoConfigDTO> ConsultarConfiguracaoConfig(string[] nome_int, string[] configuracao_intc = null);
        IEnumerable<IIntegracaoConfig> ConsultarConfiguracaoConfig(int[] num_int, string[] configuracao_intc = null);

        void InserirConfiguracao(IIntegracao infoIntegracao);
        void AlterarConfiguracao(IIntegracao infoIntegracao);
        /// <summary>
        /// The parent integration travels with the array of entries, and AlterarConfiguracaoConfig
        /// uses the same pairing.
        /// </summary>
        void InserirConfiguracaoConfig(IIntegracao infoIntegracao, IIntegracaoConfig[] infoConfiguracao);
        /// <summary>
        /// Deletion is by numeric key alone: num_int for an integration, num_intc for a single
        /// configuration entry.
        /// </summary>
        void ExcluirIntegracao(int num_int);
        void ExcluirConfiguracaoConfig(int num_intc);

        void AlterarConfiguracaoConfig(IIntegracao infoIntegracao, IIntegracaoConfig[] infoConfiguracao);

        void AtivarDesativarIntegracao(IIntegracao infoIntegracao);

        //Grupos criados para implementar a função da Categoria
        IArquivoCategoriaGrupos CreateNewArquivoCategoriaGrupos();

        IEnumerable<IArquivoCategoriaGrupos> ConsultarArquivoCategoriaGrupos();
        IArquivoCategoriaGrupos ConsultarArquivoCategoriaGrupos(int num_acg);

        /// <summary>
        /// Groups are read, changed and deleted by num_acg, and only the insert hands back a value.
        /// </summary>
        int InserirArquivoCategoriaGrupos(IArquivoCategoriaGrupos value);
        void AlterarArquivoCategoriaGrupos(IArquivoCategoriaGrupos value);
        void ExcluirArquivoCategoriaGrupos(int num_acg);

        //Categorias dos anexos
        IArquivoCategoria CreateNewArquivoCategoria();

        IEnumerable<IArquivoCategoria> ConsultarArquivoCategoria();
        IArquivoCategoria ConsultarArquivoCategoria(int num_arc);

        IEnumerable<IArquivoCategoria> ConsultarArquivoCategoriaPorGrupos(int numGru_arc);

        IEnumerable<IArquivoCategoria> ConsultarVinculosGrupo(int numGru_arc);
        IEnumerable<IArquivoCategoria> ConsultarArquivoCategoria(int[] num_arc);

        IArquivoVinculado ConsultarArquivosVinculadosTopUm(int num_arc);
	
        int InserirArquivoCategoria(IArquivoCategoria value);
        void AlterarArquivoCategoria(IArquivoCategoria value);
        void ExcluirArquivoCategoria(int num_arc);

        IArquivoVinculadoConfig CreateNewArquivoVinculadoConfig();
        /// <summary>
        /// Linked-file settings are looked up by the string identificador_avc but deleted by the
        /// numeric num_avc.
        /// </summary>
        IArquivoVinculadoConfig ConsultarPorIdentificador_avc(string identificador_avc);
        IDTOArquivoVinculadoConfigGrpDesc ConsultarPorIdentificador_avcComDescricaoGrupo(string identificador_avc);
        void GravarArquivoVinculadoConfig(IArquivoVinculadoConfig value);
        void ExcluirArquivoVinculadoConfig(int num_avc);
        /// <summary>
        /// Returns a bool, unlike the void writes here, and its delete counterpart takes the whole
        /// definition object rather than a key.
        /// </summary>
        bool GravarArquivoVinculadoDefinicao(IArquivoVinculadoDefinicao value);
        IArquivoVinculadoDefinicao CreateNewArquivoVinculadoDefinicao();
        void ExcluirArquivoVinculadoDefinicao(IArquivoVinculadoDefinicao value);
        IArquivoVinculadoDefinicao ConsultarArquivoVinculadoDefinicaoPorConstante(string constGeral_avd);

        /// <summary>
        /// The outcome comes back in the bool, with the rows in tabela and an exception in erros,
        /// so callers check the return value before reading tabela.
        /// </summary>
        bool ExecutarConsultaPersonalizada(string sintaxe, Dictionary<string, object> parametrosConsulta, out DataTable tabela, out Exception erros);

        /// <summary>
        /// Takes only numeroConta instead of syntax and parameters, with the same bool and
        /// out-parameter shape.
        /// </summary>
        bool ExecutarConsultaPersonalizadaSQL(string numeroConta, out DataTable tabela, out Exception erros);

        IEventos CreateNewEventos();

        int InserirEventos(IEventos value);

    }


}
