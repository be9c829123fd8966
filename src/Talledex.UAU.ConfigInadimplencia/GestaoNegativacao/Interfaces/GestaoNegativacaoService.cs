namespace Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces
{
    using System.Collections.Generic;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers;
    using Talledex.UAU.ConfigInadimplencia.Enumeradores;
    using Talledex.UAU.ConfigInadimplencia.Interfaces;
    using Talledex.UAU.Helpers.Execucao;
    using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
    using Talledex.UAU.Dal.Contracts;

    /// <summary>
    /// Serviço de gerenciamento das regras de inadimplência
    /// </summary>
    public interface IGerenciamentoRegrasService
    {
        // Salvar nova regra de inadimplencia
        int GravarRegrasConfiguracao<T>(T value, IRegrasConfigDTO regrasConfig)
            where T : class, IRegrasInadimplencia;

        // Alterar regras inadimplencia
        void UpdateRegrasConfiguracao<T>(T value, IRegrasConfigDTO regrasConfig)
            where T : class, IRegrasInadimplencia;

        // Excluir regras inadimplencia
        IResultValue<bool> DeleteRegrasConfig<T>(T value)
            where T : class, IRegrasInadimplencia;

        // Cria novo objeto de regras de inadimplência
        IRegrasInadimplencia CreateNew();

        /// <summary>
        /// Cria novo objeto de configuração de regras de inadimplência
        /// </summary>
        IRegrasConfigDTO RegrasConfigCreateNew();

        /// <summary>
        /// Cria novo objeto de regras de participação de inadimplência
        /// </summary>
        IRegraParticipacaoDTO RegrasParticipacaoCreateNew();

        /// <summary>
        /// Cria novo objeto de regras cadastradas de inadimplência
        /// </summary>
        IRegrasCadastradasDTO RegrasCadastradasCreateNew();

        /// <summary>
        /// Buscar as empresas para trazer no combobox do frontend
        /// </summary>
        IEnumerable<IEmpresas> ConsultarEmpresas(string usuario);

        /// <summary>
        /// Busca as empresas e obras para trazer no combobox do frontend
        /// </summary>
        IEnumerable<IEmpresaDto> ConsultarEmpresasObras(string usuario);

        /// <summary>
        /// Busca os produtos para trazer no combobox do frontend
        /// </summary>
        IEnumerable<IProdutos> ConsultarProdutos();

        /// <summary>
        /// Busca os tipos de documentos (parcelas) para trazer no combobox do frontend
        /// </summary>
        IEnumerable<IParcelas> ConsultarTipoParcelas();

        /// <summary>
        /// Busca as categorias de pessoas para trazer no combobox do frontend
        /// </summary>
        IEnumerable<ICategPessoas> ConsultarCategPessoas();

        /// <summary>
        /// Busca os parametros de cobrança para preencher table do frontend
        /// </summary>
        IEnumerable<IParametroCobranca> ConsultarParametroCobranca();

        /// <summary>
        /// Busca os status de cobrança para preencher table do frontend
        /// </summary>
        IEnumerable<IStatusCobranca> ConsultarStatusCobranca();

        /// <summary>
        /// Busca os vendas para trazer no combobox do frontend
        /// </summary>
        IEnumerable<IVendas> ConsultarVendas();

        /// <summary>
        /// Buscar os pessoas para trazer no combobox do frontend
        /// </summary>
        IEnumerable<IPessoas> ConsultarPessoas();

        /// <summary>
        /// Busca as categorias de produto para preencher table do frontend
        /// </summary>
        IEnumerable<ICategoriasDeProduto> ConsultarCategoriasDeProduto();

        /// <summary>
        /// Buscar todas as regras de inadimplência
        /// </summary>
        /// <param name="tipoRegra">Tipo da regra de inclusão/exclusão</param>
        /// <param name="integradora">Integradora</param>
        IEnumerable<IRegrasInadimplencia> ConsultarRegrasInadimplencia(byte tipoRegra, sbyte integradora, byte status);

        /// <summary>
        /// tipoDistrato takes TipoDistrato values: 1 Normal, 2 Administrativo, 3 Ambos. integradora
        /// is signed (sbyte), which leaves room for negative codes.
        /// </summary>
        IEnumerable<IRegrasInadimplencia> ConsultarRegrasDistrato(sbyte integradora, byte tipoDistrato);

        /// <summary>
        /// This searches the renegotiation rules for one bureau; unlike ConsultarRegrasDistrato, it
        /// takes no distrato type.
        /// </summary>
        IEnumerable<IRegrasInadimplencia> ConsultarRegrasRenegociacao(sbyte integradora);

        /// <summary>
        /// Buscar todas as regras de configuracao renda
        /// </summary>
        IRegrasConfigDTO ConsultarRegrasInadimplenciaConfig(long int_rin);

        /// <summary>
        /// Looks up a single rule by its id, unlike ConsultarRegrasInadimplenciaConfig, which
        /// returns the rule's configuration DTO.
        /// </summary>
        IRegrasInadimplencia ConsultaRegrasPorId(long id_rin);

        /// <summary>
        /// Verifica se regra pode ser excluída
        /// </summary>
        bool RegraPodeSerExcluida(long IdRegra);
        
    }

    /// <summary>
    /// Serviço de consulta do inadimplencia
    /// </summary>
    public interface IInadimplenciaService
    {
        /// <summary>
        /// Cria um novo item inadimplente
        /// </summary>
        ISPCSerasa CreateNew();

        /// <summary>
        /// Buscar e calcular as parcelas em atraso dos últimos X dias
        /// </summary>
        List<IParcelaEmAtrasoDTO> BuscaECalculaParcelasAReceber(IFiltroNegativacaoDTO filtro);

        /// <summary>
        /// Buscar as parcelas já enviadas para negativação
        /// </summary>
        List<IParcelaEmAtrasoDTO> BuscarParcelasSPCSerasa(IFiltroNegativacaoDTO filtro);

        /// <summary>
        /// Buscar lista de parcelas enviadas para negativação já na tela de gestão
        /// </summary>
        IEnumerable<ISPCSerasaDto> ConsultarParcelasEnviadas(string empObra, sbyte[] status, byte[] integradores, int[] titulares = null, byte[] tipoTitular = null);

        /// <summary>
        /// Buscar lista dos titulares das parcelas enviadas para negativação
        /// </summary>
        IEnumerable<IPessoaDto> ConsultarTitularesSPC(List<byte> status);

        /// <summary>
        /// Executar a baixa automatica da parcela
        /// </summary>
        IResultValue<bool> ExecutarBaixa(int id);

        /// <summary>
        /// Baixa manualmente o controle
        /// </summary>
        void BaixarManualmenteControle(short empresa, string obra, int venda, int numParc, int numParcGer, 
            string tipo, bool novaInstancia);

        /// <summary>
        /// Verificar se na lista de novas parcelas elegiveis se existem regras de exclusão 
        /// </summary>
        List<IParcelaEmAtrasoDTO> AplicarRegrasExclusao(List<IParcelaEmAtrasoDTO> parcelasEmAtraso, IFiltroNegativacaoDTO filtro, byte acao);

        /// <summary>
        /// Executa o envio de negativação para as integradoras (SPC/Serasa)
        /// </summary>
        string ExecutarEnvioNegativacaoIntegradoras(string usuario, List<IParcelaEmAtrasoDTO> parcelas, int enviadoPara);

        /// <summary>
        /// Busca as parcelas pendentes de envio
        /// de negativação para SPC/Serasa
        /// </summary>
        List<IParcelaEmAtrasoDTO> BuscarParcelasPendentesDeEnvio(byte acao, bool telaGestao);

        /// <summary>
        /// Buscar todas as regras de inadimplência
        /// </summary>
        /// <param name="tipoRegra">Tipo da regra de inclusão/exclusão</param>
        /// <param name="integradora">Integradora</param>
        List<IRegrasInadimplencia> ConsultarRegrasInadimplencia(byte tipoRegra, sbyte integradora, byte status);

        /// <summary>
        /// This has the same parameters as IGerenciamentoRegrasService.ConsultarRegrasDistrato but
        /// returns a List rather than an IEnumerable.
        /// </summary>
        List<IRegrasInadimplencia> ConsultarRegrasDistrato(sbyte integradora, byte tipoDistrato);

        /// <summary>
        /// This returns a List, in contrast to the IEnumerable returned by the rules service
        /// overload.
        /// </summary>
        List<IRegrasInadimplencia> ConsultarRegrasRenegociacao(sbyte integradora);

        /// <summary>
        /// Busca as parcelas que tiveram seu cliente em distrato/renegociação
        /// ou sua venda em distrato/renegociação
        /// </summary>
        List<IParcelaEmAtrasoDTO> BuscarParcelasParaBaixaAutomatica(short empresa, string obra, int venda, byte tipoDistrato);

        /// <summary>
        /// Busca parcela específica em distrato/renegociação
        /// </summary>
        IParcelaEmAtrasoDTO BuscarParcelaParaBaixaAutomatica(short empresa, string obra, int venda, int numParc, int numParcGer, string tipo);

        /// <summary>
        /// Consulta as configurações gerais
        /// </summary>
        string ConsultarConfigGerais(string item, string configuracao);

        /// <summary>
        /// Excluir o registro da tabela inad_cobranca_envio
        /// </summary>
        void ExcluirRegistroControle(List<IParcelaEmAtrasoDTO> parcelas);
    }

    /// <summary>
    /// This service manages bureau integration settings, operators and their users and projects,
    /// the natural-type and removal-reason lists for SPC Brasil, password encryption, and the
    /// migration of settings to the new format.
    /// </summary>
    public interface IIntegracaoService
    {
        /// <summary>
        /// These CreateNew factories hand out empty DTOs for the caller to fill and then pass to
        /// the Inserir and Alterar methods.
        /// </summary>
        IInadimplenciaDTO InadimplenciaCreateNew();
        IInadimplenciaOperadorDTO InadimplenciaOperadorCreateNew();
        IInadimplenciaEmpresaDTO InadimplenciaEmpresaCreateNew();
        IUsuarioOperadorDTO UsuarioOperadorCreateNew();
        List<IUsuarioOperadorDTO> UsuarioOperadorListCreateNew();
        IEmpreendimentoOperadorDTO EmpreendimentoOperadorCreateNew();
        List<IEmpreendimentoOperadorDTO> EmpreendimentoOperadorListCreateNew();
        /// <summary>
        /// Returns the integrations offered for managing overdue customers.
        /// </summary>
        IEnumerable<IIntegracao> BuscarIntegracoesInadimplencia();

        /// <summary>
        /// Busca as configurações salvas para a integração
        /// </summary>
        IInadimplenciaDTO BuscarInadimplenciaConfiguracao(int idConfiguracao, string usuario);

        /// <summary>
        /// Busca as configurações salvas para a integração
        /// </summary>
        IEnumerable<IInadimplenciaDTO> BuscarInadimplenciaConfiguracao(byte statusFiltro, byte integradora, string usuario);

        /// <summary>
        /// Busca os operadores salvos para a integração
        /// </summary>
        IEnumerable<IInadimplenciaOperadorDTO> BuscarOperadoresDaConfiguracao(byte statusFiltro,byte integradora, int idConfiguracao, string usuario);

        /// <summary>
        /// Busca os operadores salvos para a integração
        /// </summary>
        IInadimplenciaOperadorDTO BuscarInadimplenciaOperador(int id); 

        /// <summary>
        /// Busca os operadores salvos para a integração
        /// </summary>
        IEnumerable<IInadimplenciaOperadorDTO> BuscarInadimplenciaOperadores(byte statusFiltro, byte? integradora, string usuario);

        /// <summary>
        /// Buscar todas as empresas alocadas para a configuração de inadimplencia
        /// </summary>
        IEnumerable<IInadimplenciaPopUpDTO> BuscarEmpresas(byte statusFiltro, byte integradora, int idConfiguracao, string usuario);

        /// <summary>
        /// Buscar todos os operadores alocadas para a configuração de inadimplencia
        /// </summary>
        IEnumerable<IInadimplenciaOperadorDTO> BuscarInadimplenciaOperadores(byte statusFiltro, byte integradora, int idConfiguracao, string usuario);

        /// <summary>
        /// Busca as empresas
        /// </summary>
        IEnumerable<IEmpresas> BuscarEmpresas(string usuario);

        /// <summary>
        /// Busca todas as ocorrências
        /// </summary>
        IEnumerable<IOcorrencia> BuscarOcorrencias();

        /// <summary>
        /// Busca todos os usuários
        /// </summary>
        IEnumerable<IUsuarios> BuscarUsuarios();
        /// <summary>
        /// This overload is scoped by an operator id and by the user asking, unlike the overload
        /// with no parameters.
        /// </summary>
        IEnumerable<IUsuarios> BuscarUsuarios(int id, string usuario);

        /// <summary>
        /// Busca os usuários alocados para o operador
        /// </summary>
        IEnumerable<IUsuarioOperadorDTO> BuscarUsuariosDoOperador(int id, string usuario);

        /// <summary>
        /// Returns the projects available for an operator, whereas BuscarEmpreendimentosDoOperador
        /// returns the projects already registered to it.
        /// </summary>
        IEnumerable<IEmpreendimentoOperadorDTO> BuscarEmpreendimentos(int idOperador, string usuario);

        /// <summary>
        /// Busca os empreendimentos cadastrados para o operador
        /// </summary>
        IEnumerable<IEmpreendimentoOperadorDTO> BuscarEmpreendimentosDoOperador(int idOperador, string usuario);

        /// <summary>
        /// The url and credentials are given on each call, so the list comes straight from the
        /// bureau service and not from stored settings.
        /// </summary>
        IEnumerable<IInadimplenciaPopUpDTO> BuscarListaNaturezaSpcBrasil(string url, string operador, string senha);

        /// <summary>
        /// Like the natural-type list, this takes the connection data as arguments; the results
        /// feed the removal-reason options.
        /// </summary>
        IEnumerable<IInadimplenciaPopUpDTO> BuscarListaMotivoBaixaSpcBrasil(string url, string operador, string senha);

        /// <summary>
        /// Returns an int, which the Alterar and Excluir methods then take as the configuration id.
        /// </summary>
        int InserirInadimplenciaConfiguracao<T>(T value) where T : class, IInadimplenciaDTO;

        /// <summary>
        /// Returns an int, which the operator lookups and deletions then take as the operator id.
        /// </summary>
        int InserirInadimplenciaOperador<T>(T value) where T : class, IInadimplenciaOperadorDTO;

        /// <summary>
        /// Has no return value, so a failure can only be reported by an exception.
        /// </summary>
        void AlterarInadimplenciaConfiguracao<T>(T value) where T : class, IInadimplenciaDTO;

        /// <summary>
        /// Has no return value, so a failure can only be reported by an exception.
        /// </summary>
        void AlterarInadimplenciaOperador<T>(T value) where T : class, IInadimplenciaOperadorDTO;
        
        /// <summary>
        /// Removes a whole configuration by its id; the bool reports the outcome.
        /// </summary>
        bool ExcluirInadimplencia(int id);

        /// <summary>
        /// Removes only the listed companies from the configuration.
        /// </summary>
        bool ExcluirInadimplenciaEmpresa(int idConfiguracao, int[] idEmpresas);

        /// <summary>
        /// Removes only the listed operators from the configuration.
        /// </summary>
        bool ExcluirOperadoresDaConfiguracao(int idConfiguracao, int[] idOperadores);

        /// <summary>
        /// Users are identified by login strings, not by numeric ids.
        /// </summary>
        bool ExcluirUsuariosDoOperador(int idOperador, string[] usuarios);

        /// <summary>
        /// Projects are identified by strings here, whereas companies use int ids.
        /// </summary>
        bool ExcluirEmpreendimentosDoOperador(int idOperador, string[] empreendimentos);

        #region Métodos de criptografia
        /// <summary>
        /// Returns the AES-encrypted text as a string, which lets it be stored in a text column.
        /// </summary>
        string CriptografaSenhaAes(string senha);
        /// <summary>
        /// Takes the string that CriptografaSenhaAes produced and returns the plain password.
        /// </summary>
        string DescriptografaSenhaAes(string senha);
        #endregion

        #region Métodos para verificação e atualização das configurações e/ou operadores para o novo formato
        /// <summary>
        /// Verifica se existem configurações no formato antigo, para forçar a atualização
        /// </summary>
        bool ExistemConfiguracoesFormatoAntigo();
        /// <summary>
        /// Atualizar as novas colunas no banco de dados DA3510 para o novo formato
        /// </summary>
        void AtualizarConfiguracoesNovoFormato();
        /// <summary>
        /// Maps a stored id to the document type code used for SPC Boa Vista.
        /// </summary>
        string BuscarTipoDocumentoSPCBoaVistaPorId(int id);

        /// <summary>
        /// Verifica se existem operadores no formato antigo, para forçar a atualização
        /// </summary>
        bool ExistemOperadoresFormatoAntigo();

        /// <summary>
        /// The counterpart to ExistemOperadoresFormatoAntigo; it converts the operators' projects
        /// to the new format.
        /// </summary>
        void AtualizarEmpreendimentosDoOperadorNovoFormato();

        #endregion
    }
}
