/*
 * Provides the shared base for HCM synchronisation jobs, whose subclasses supply Sincronizar and
 * TipoSincronismo. The constructors build a web service client from the first stored configuration
 * and register every selected company in three dictionaries: log text, status and counters. While
 * EmpresaExecucao holds a company, AddLog and AddLogInconsistenciaPreenchida write to that company
 * only; while it is null they write to every company. AdicioneTotalizador and AdicioneContador
 * feed the footers, ProcEmpresaFinalizado writes one company's history record and drops it from
 * the selection, and Finalize writes records for the companies still selected. SQL lookups and
 * RealizeMerge help subclasses check UAU tables and combine pending occurrences.
 */
using Talledex.UAU.Common.CommonHelper;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.WebserviceHCM;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoEmpresaFilialHCM;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Talledex.UAU.TeldeLin.HCM.Enums;
using System.Net.Mail;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;

namespace Talledex.UAU.TeldeLin.HCM
{
    abstract class SincronizadorHCM : ISincronizadorHCM
    {
        /// <summary>
        /// Stays null when no web service configuration exists, so callers must tolerate that;
        /// TesteConexao and UrlWebservice already do.
        /// </summary>
        protected IWsIntegracaoHCM Webservice;

        /// <summary>
        /// Implementação do Webservice dos métodos abstratos de classes filhas.
        /// 
        /// </summary>
        public abstract void Sincronizar(string usuario);

        /// <summary>
        /// Filled on the first call to ListaEmpresasConfiguradasCompleto and reused afterwards.
        /// </summary>
        private List<IIntegracaoEmpresaFilialHCM> _ListaEmpresasConfiguradasCompleto;
        /// <summary>
        /// Filled on the first call to ListaEmpresasConfiguradas and reused by later calls on the
        /// same instance.
        /// </summary>
        private IEnumerable<int> _ListaEmpresasConfiguradas;


        /// <summary>
        /// Set to true when a logging method has to create a company log on the fly instead of
        /// finding one registered by the constructor.
        /// </summary>
        private bool InicializouEmpresa { get; set; }
        /// <summary>
        /// Selects where logs go: a company code routes messages and status changes to that
        /// company, and null broadcasts them to all registered companies.
        /// </summary>
        protected short? EmpresaExecucao { get; set; }
        /// <summary>
        /// Stored as the registering user on every history record written by ProcEmpresaFinalizado
        /// and Finalize.
        /// </summary>
        protected string usrAtual;
        /// <summary>
        /// Companies still waiting for a history record; ProcEmpresaFinalizado removes each
        /// finished company, so Finalize only covers what is left.
        /// </summary>
        protected List<short> _EmpresasSelecionadas { get; set; } 

        /// <summary>
        /// Contém a lista dos respectivos códigos nacs de cada país
        /// </summary>
        protected IDictionary<string, string> _ListapaisesCodnac = new Dictionary<string, string>();

        /// <summary>
        /// Contém a lista dos respectivos códigos nacs de cada nação
        /// </summary>
        protected IDictionary<string, string> _ListaNacionCodnac = new Dictionary<string, string>();

        /// <summary>
        /// Contém a lista dos respectivos códigos nacs de cada país
        /// </summary>
        protected IDictionary<string, string> _ListaPaisCodpai = new Dictionary<string, string>();

        /// <summary>
        /// Cache das cidades que já foram consultadas na atual sincronização.
        /// </summary>
        protected List<
            /* Num_cid           */ (int, 
            /* CodIBGE_cid       */  string, 
            /* Desc_cid          */  string, 
            /* DescUF_cid        */  string)
        > cidadesCache = new List<(int, string, string, string)>();

        #region Controle Empresas e Totalizadores

        /// <summary>
        /// Per-company counters keyed by the company code as int, while the log and status
        /// dictionaries use short keys; created only in the constructor, so AdicioneTotalizador,
        /// AdicioneContador and the company footer throw for unregistered codes.
        /// </summary>
        private IDictionary<int, ContadorExecucao> TotalizadorEmp = new Dictionary<int, ContadorExecucao>();
        protected IDictionary<short, StringBuilder> LogsEmpresaHCM = new Dictionary<short, StringBuilder>();
        /// <summary>
        /// A null status means nothing noteworthy was logged yet; ProcEmpresaFinalizado and
        /// Finalize turn null into SUCESSO.
        /// </summary>
        protected IDictionary<short, EnumStatusExecucaoHCM?> StatusEmp = new Dictionary<short, EnumStatusExecucaoHCM?>();
        /// <summary>
        /// Run-wide totals, always updated together with the matching company counter.
        /// </summary>
        protected ContadorExecucao TotaisExecucao;
        /// <summary>
        /// Start time of the next history record; reset after each finished company, so each record
        /// covers only its own span.
        /// </summary>
        private DateTime DataHoraInicio;

        #endregion
        /// <summary>
        /// Accumulates every message regardless of company and is what ObtenhaLogRetorno returns.
        /// </summary>
        protected StringBuilder erroLog;
        /// <summary>
        /// Text copied to the start of any company log that is created lazily during logging.
        /// </summary>
        protected StringBuilder LogInicio;
        /// <summary>
        /// Written into Tipo_hih of every history record.
        /// </summary>
        protected abstract byte TipoSincronismo { get; }





        /// <summary>
        /// Private so it is reachable only through the protected constructor, which chains to it
        /// before registering companies.
        /// </summary>
        private SincronizadorHCM()
        {
            erroLog = new StringBuilder();
            LogInicio = new StringBuilder();
            TotaisExecucao = new ContadorExecucao();
            DataHoraInicio = DateTime.Now;

            #region Instanciar Web Service
            // Only the first stored configuration is used; further records are ignored.
            var cotroleWebserviceHCM = FabricaServicos.CriarInstanciaObjeto<ICotroleWebserviceHCM>();
            var itemWebService = cotroleWebserviceHCM.ObtenhaPrimeiro();

            if (itemWebService != null)
                Webservice = FabricaServicos.CriarInstanciaObjeto<IWsIntegracaoHCM>
                    (
                        itemWebService.UrlWebService_iwh,
                        itemWebService.UsuarioHCM_iwh,
                        itemWebService.SenhaHCM_iwh,
                        itemWebService.IDIntegracao_iwh
                    );
            #endregion
        }

        protected SincronizadorHCM(IEnumerable<short> empresasSelecionadas = null)
            : this()
        {
            // A null or empty selection falls back to all configured companies, narrowed from int
            // to short; otherwise the given codes are copied into a new list.
            _EmpresasSelecionadas = (empresasSelecionadas == null || !empresasSelecionadas.Any()) ? ListaEmpresasConfiguradas().Select(x => (short)x).ToList() : empresasSelecionadas.ToList();

            // The ContainsKey checks make duplicate codes in the selection harmless, so each
            // company gets exactly one log, one status and one counter.
            foreach (var empresa in _EmpresasSelecionadas)
            {
                if (!LogsEmpresaHCM.ContainsKey(empresa))
                    LogsEmpresaHCM.Add((short)empresa, new StringBuilder());

                if (!StatusEmp.ContainsKey(empresa))
                    StatusEmp.Add(empresa, null);

                if (!TotalizadorEmp.ContainsKey((int)empresa))
                    TotalizadorEmp.Add((int)empresa, new ContadorExecucao());
            }
        }

        public bool TesteConexao(out string str)
        {
            str = string.Empty;
            // Short-circuits when no web service exists, so the result is false and str keeps its
            // empty value.
            var resultado = Webservice != null && Webservice.TesteConexao(out str);
                        
            // The failure text goes to the run log so it appears in ObtenhaLogRetorno.
            if (!resultado)
                erroLog.AppendLog(str);

            return resultado;
        } //TesteConexao

        public string UrlWebservice()
        {
            if (Webservice != null)
                return Webservice.UrlWebservice();

            return string.Empty;
        }
        #region Métodos de acesso a dados
        /// <summary>
        /// Obtém as configurações das empresas do UAU na tabela EmpresaHCM.
        /// </summary>
        /// <returns>Retorna os códigos distintos das empresas HCM configuradas.</returns>
        protected IEnumerable<int> ListaEmpresasConfiguradas()
        {
            // The configuration control is created only on the first call; later calls return the
            // stored sequence.
            if (_ListaEmpresasConfiguradas == null)
            {
                var configEmpFilialHCM = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoEmpresaFilialHCM>();

                // Distinct collapses branches that share an HCM company, so each company appears
                // once.
                _ListaEmpresasConfiguradas = configEmpFilialHCM.Listar().Select(x => x.EmpresaHCM_iefh.Value).Distinct();
            }
            return _ListaEmpresasConfiguradas;
        }

        protected List<IIntegracaoEmpresaFilialHCM> ListaEmpresasConfiguradasCompleto()
        {
            if (_ListaEmpresasConfiguradasCompleto == null)
            {
                var configEmpFilialHCM = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoEmpresaFilialHCM>();

                _ListaEmpresasConfiguradasCompleto = configEmpFilialHCM.Listar().ToList();
            }
            return _ListaEmpresasConfiguradasCompleto;
        }

        /// <summary>
        /// Escapa as aspas simples de um valor usado como literal de texto na consulta.
        /// </summary>
        private static string EscapeValorSql(string valor)
        {
            // Doubles each single quote, so O'Brien becomes O''Brien inside a quoted literal; null
            // stays null, and concatenating null yields an empty literal.
            return valor?.Replace("'", "''");
        }

        /// <summary>
        /// Determina se a tabela possui o campo passado como valor , retornando um booleano
        /// da existência quando comparado com a informação passada em tempo de programação.
        /// Pode se adicionar como argumento uma condição exclusiva.
        /// </summary>
        /// <param name="tabela"> Tabela de consulta </param>
        /// <param name="coluna"> Coluna a qual deseja consultar </param>
        /// <param name="valor"> Valor a ser consultado na coluna passada como parâmetro </param>
        /// <param name="condicaoExtra"> Outro argumentos que se deseja adicionar à consulta</param>
        /// <returns></returns>
        protected bool PossuiItem(string tabela, string coluna, string valor, string condicaoExtra = "")
        {
            // Only valor is escaped; tabela, coluna and condicaoExtra are inserted verbatim, and
            // condicaoExtra follows the value directly, so it must start with a connector such as
            // AND. Example: ("Cidades","CodIBGE_cid","1","AND X=1") gives SELECT TOP (1)
            // CodIBGE_cid FROM Cidades WHERE CodIBGE_cid = '1' AND X=1.
            string _query = "SELECT TOP (1) " + coluna + " FROM " + tabela + " WHERE " + coluna + " = '" + EscapeValorSql(valor) + "' " + condicaoExtra;

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // TOP (1) limits the result to zero or one row, so Any reports existence alone.
                return uow.NewService<IIntegracaoWebserviceHCMService>().ExecuteSelectObj<dynamic>(_query).Any();
            }
        }//PossuiItem

        /// <summary>
        /// Retorna a quantidade de itens com base na consulta passada nos argumentos.
        /// </summary>
        /// <param name="tabela"></param>
        /// <param name="coluna"></param>
        /// <param name="valor"></param>
        /// <param name="condicaoExtra"></param>
        /// <returns></returns>
        protected int ContaItemExistente(string tabela, string coluna, string valor, string condicaoExtra = "")
        {
            // Same query shape as PossuiItem but without TOP, so every matching row is returned
            // and then counted in memory.
            string _query = "SELECT " + coluna + " FROM " + tabela + " WHERE " + coluna + " = '" + EscapeValorSql(valor) + "' " + condicaoExtra;

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IIntegracaoWebserviceHCMService>().ExecuteSelectObj<dynamic>(_query).Count();
            }
        }

        /// <summary>
        /// Busca uma tupla de cidade, com base no CodIBGE especificado.
        /// </summary>
        /// <param name="codIbge"></param>
        /// <returns></returns>
        protected (
                    /* Num_cid           */ int, 
                    /* CodIBGE_cid       */  string, 
                    /* Desc_cid          */  string, 
                    /* DescUF_cid        */  string
                )? ObtenhaTuplaCidade(string codIbge)
        {
            // TOP (1) keeps only one city when several share the code.
            string _query = "SELECT TOP (1) Num_cid, CodIBGE_cid, Desc_cid, DescUF_cid " +
                              "From Cidades WHERE CodIBGE_cid = '" + EscapeValorSql(codIbge) + "'";

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                (int /*Num_cid            */,
                 string /*CodIBGE_cid       */,
                 string /*Desc_cid          */,
                 string /*DescUF_cid        */)? cidade = null;
                var fstCidade = uow.NewService<IIntegracaoWebserviceHCMService>().ExecuteSelectObj<dynamic>(_query).FirstOrDefault();

                // With no matching row the method returns null instead of a tuple.
                if (fstCidade != null)
                    cidade = (
                        /* Num_cid           */ (int)fstCidade.Num_cid,
                        /* CodIBGE_cid       */  (string)fstCidade.CodIBGE_cid,
                        /* Desc_cid          */  (string)fstCidade.Desc_cid,
                        /* DescUF_cid        */  (string)fstCidade.DescUF_cid
                    );

                return cidade;
            }
        }

        /// <summary>
        /// Busca uma tupla de uma nação, com base no seu ESocial.
        /// </summary>
        /// <param name="codIbge"></param>
        /// <returns></returns>
        protected IEnumerable<(
                    /* Codigo_Nacao        */ string,
                    /* Nacionalidade_Nacao */ string,
                    /* ESocial_Nacao       */ string
                    )> ObtenhaTuplaNacao(string codIbge)
        {
            // The argument is matched against ESocial_Nacao, not against an IBGE column, and every
            // matching nation is returned.
            string _query = "SELECT Codigo_Nacao, Nacionalidade_Nacao, ESocial_Nacao " +
                            "from Nacao WHERE ESocial_Nacao = '" + EscapeValorSql(codIbge) + "'";

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IIntegracaoWebserviceHCMService>().ExecuteSelectObj<dynamic>(_query).
                        Select(x => (
                                     /* Codigo_Nacao        */ (string)x.Codigo_Nacao,
                                     /* Nacionalidade_Nacao */ (string)x.Nacionalidade_Nacao,
                                     /* ESocial_Nacao */       (string)x.ESocial_Nacao
                                    )
                               );
            }
        }
        #endregion

        /// <summary>
        /// Virtual para caso o programador queira definir um comportamento especial, 
        /// como não tratar listas de item.  
        /// </summary>
        /// <param name="nomeTabela"></param>
        /// <param name="nomeCampo"></param>
        /// <param name="exactKey"></param>
        /// <returns></returns>
        protected virtual bool CampoTabelaTrataLista(string nomeTabela, string nomeCampo = "", bool exactKey = true)
        {
            // The base always answers false, so RealizeMerge skips its list branch unless a
            // subclass overrides this.
            return false;
        } // CampoTabelaTrataLista


        /// <summary>
        /// Virtual para caso o programador queira definir um comportamento especial, como  
        /// a substituição de um campo para outro.
        /// </summary>
        /// <param name="nomeTabela"></param>
        /// <param name="nomeCampo"></param>
        /// <returns></returns>
        protected virtual string ObtenhaNomeCampoSubstituto(string nomeTabela, string nomeCampo)
        {
            // The base returns the field name unchanged; in RealizeMerge the result also serves as
            // the prefix for numbered list fields.
            return nomeCampo;
        } // ObtenhaNomeCampoSubstituto

        /// <summary>
        /// Folds an occurrence into the pending entry stored under chave, which must already exist
        /// or the indexer throws. New fields are added, existing ones are overwritten only by a
        /// newer occurrence, and list fields are appended under numbered names.
        /// </summary>
        protected void RealizeMerge<T>(
            Dictionary<T, integracoesConsultarPendenciasOutOcorrencia> listaPendencias,
            integracoesConsultarPendenciasOutOcorrencia ocorrencia, T chave,
            DateTime horaOcorrencia,
            bool trataListaItens = false)
        {
            // Tracks whether any field changed so the entry's timestamp is touched only in that
            // case.
            var atualizouCampoDataHora = false;

            foreach (var item in ocorrencia.campo)
            {
                // The table is asked first with no field name, meaning whether it has list fields
                // at all; when it does, fields that are not list fields are neither added nor
                // updated.
                if (trataListaItens && CampoTabelaTrataLista(ocorrencia.tabela))
                {
                    if (CampoTabelaTrataLista(ocorrencia.tabela, item.nome))
                    {
                        // The suffix is the number of fields already using the name as prefix.
                        // Example: with Dependente_0 and Dependente_1 stored, qtdLista is 2 and
                        // the new field is Dependente_2.
                        int qtdLista = listaPendencias[chave].campo.Where(x => x.nome.StartsWith(ObtenhaNomeCampoSubstituto(ocorrencia.tabela, item.nome))).Count();
                        listaPendencias[chave].campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo
                        {
                            nome = $"{ObtenhaNomeCampoSubstituto(ocorrencia.tabela, item.nome)}_{qtdLista}",
                            valor = item.valor
                        });
                        atualizouCampoDataHora = true;
                    }
                }
                else if (!listaPendencias[chave].campo.Exists(x => x.nome == item.nome))
                {
                    listaPendencias[chave].campo.Add(item);
                    atualizouCampoDataHora = true;
                }
                else if ( ConfiguracaoDeParaHcm.ObtenhaDateTimeDaString(listaPendencias[chave].dataHora) < horaOcorrencia)
                {
                    atualizouCampoDataHora = true;
                    // Single expects exactly one field with that name in the entry.
                    listaPendencias[chave].campo.Single(x => x.nome == item.nome).valor = item.valor;
                }
            }

            // The entry keeps the later of both timestamps; on a tie the occurrence's own dataHora
            // text is taken.
            if (atualizouCampoDataHora)
                listaPendencias[chave].dataHora = 
                    ConfiguracaoDeParaHcm.ObtenhaDateTimeDaString(listaPendencias[chave].dataHora) > horaOcorrencia
                        ? listaPendencias[chave].dataHora
                        : ocorrencia.dataHora;

            // Merged occurrence ids form a comma-separated list, e.g. "10" then "10,11".
            if (string.IsNullOrEmpty(listaPendencias[chave].id))
                listaPendencias[chave].id = ocorrencia.id;
            else
                listaPendencias[chave].id += "," + ocorrencia.id;
        }//RealizeMerge

        /// <summary>
        /// Adiciona o Log da Integração, porém, não avisa a existência de erro no método quando é chamado de
        /// das classes ProcessoIntegração de maneira indevida. 
        /// Usado para evitar interrupção da integração quando há erro por Empresa. 
        /// </summary>
        /// <param name="log"></param>
        protected void AddLogInconsistenciaPreenchida(string log)
        {
            // Severity is read from the markers already in the text, because this method takes no
            // flags; the text is appended without the formatting AddLog applies.
            bool atencao = log.Contains("[ATENCAO] "),
                 erro = log.Contains("[ERRO] ");

            erroLog.Append(log);
            if (EmpresaExecucao != null)
            {
                // A company not registered by the constructor gets a log seeded with LogInicio,
                // and the same text is copied to the run log.
                if (!LogsEmpresaHCM.ContainsKey((short)EmpresaExecucao))
                {
                    InicializouEmpresa = true;
                    erroLog.Append(LogInicio.ToString()); // Para aqueles Logs que são iniciados ao fim da execução ( Tal como o MergeComRetorno ).
                    LogsEmpresaHCM.Add((short)EmpresaExecucao, new StringBuilder().Append(LogInicio.ToString()));
                }

                if (!StatusEmp.ContainsKey((short)EmpresaExecucao))
                    StatusEmp.Add((short)EmpresaExecucao, null);

                LogsEmpresaHCM[(short)EmpresaExecucao]?.Append(log);

                // Error wins over warning: [ERRO] always sets ERRO, and [ATENCAO] sets ADVERTENCIA
                // unless the company is already ERRO.
                if (erro || (atencao && StatusEmp[(short)EmpresaExecucao] != EnumStatusExecucaoHCM.ERRO))
                    StatusEmp[(short)EmpresaExecucao] = erro ? EnumStatusExecucaoHCM.ERRO : EnumStatusExecucaoHCM.ADVERTENCIA;

                return;
            }

            // With no current company the text goes to every company log.
            foreach (var item in LogsEmpresaHCM)
                item.Value.Append(log);

            // In broadcast a warning still leaves companies already in ERRO as ERRO, and moves
            // every other company, including null ones, to ADVERTENCIA.
            if (atencao || erro)
                foreach (var item in StatusEmp.ToList())
                    StatusEmp[item.Key] = (erro || item.Value == EnumStatusExecucaoHCM.ERRO) ? EnumStatusExecucaoHCM.ERRO : EnumStatusExecucaoHCM.ADVERTENCIA;
        }

        /// <summary>
        /// Adiciona uma mensagem de Log na classe filha e na abstrata
        /// </summary>
        /// <param name="message"></param>
        protected void AddLog(string message, bool atencao = false, bool erro = false, bool apenasProUAU = false)
        {
            if (message != null && !string.IsNullOrEmpty(message))
            {
                // The prefix favours atencao, so atencao and erro together give "[ATENCAO] " text
                // while the status below still becomes ERRO.
                string buildedMessage = (atencao ? "[ATENCAO] " : (erro ? "[ERRO] " : "")) + message;
                if (EmpresaExecucao != null)
                {
                    // The run log receives the message whether or not apenasProUAU is set.
                    erroLog.AppendLog(buildedMessage);
                    if (!LogsEmpresaHCM.ContainsKey((short)EmpresaExecucao))
                    {
                        InicializouEmpresa = true;
                        erroLog.Append(LogInicio.ToString()); // Para aqueles Logs que são iniciados ao fim da execução ( Tal como o MergeComRetorno ).
                        LogsEmpresaHCM.Add((short)EmpresaExecucao, new StringBuilder().Append(LogInicio.ToString()));
                    }

                    if (!StatusEmp.ContainsKey((short)EmpresaExecucao))
                        StatusEmp.Add((short)EmpresaExecucao, null);

                    // Warning cannot downgrade an ERRO; the erro check runs next so it overrides
                    // either value.
                    if (atencao && StatusEmp[(short)EmpresaExecucao] != EnumStatusExecucaoHCM.ERRO)
                        StatusEmp[(short)EmpresaExecucao] = EnumStatusExecucaoHCM.ADVERTENCIA;

                    if (erro)
                        StatusEmp[(short)EmpresaExecucao] = EnumStatusExecucaoHCM.ERRO;

                    // apenasProUAU keeps the message out of the company log, but the status above
                    // has already been updated.
                    if (!apenasProUAU)
                        LogsEmpresaHCM[(short)EmpresaExecucao]?.AppendLog(buildedMessage);
                }
                else
                {
                    erroLog.AppendLog(buildedMessage);
                    if (!apenasProUAU)
                    {
                        // In broadcast apenasProUAU skips both the company logs and the status
                        // changes, so such a message reaches only the run log.
                        foreach (var item in LogsEmpresaHCM)
                            item.Value.AppendLog(buildedMessage);

                        if (atencao || erro)
                            foreach (var item in StatusEmp.ToList())
                            {
                                if (atencao && item.Value != EnumStatusExecucaoHCM.ERRO)
                                    StatusEmp[item.Key] = EnumStatusExecucaoHCM.ADVERTENCIA;
                                if (erro)
                                    StatusEmp[item.Key] = EnumStatusExecucaoHCM.ERRO;
                            }
                    }
                }
            }//message != null && !string.IsNullOrEmpty(message)
        } // AddLog

        /// <summary>
        /// Retorna log de erro da integração
        /// </summary>
        /// <returns></returns>
        public string ObtenhaLogRetorno()
        {
            // Trim removes surrounding blank lines left by the appended messages.
            return erroLog.ToString()?.Trim() ?? string.Empty;

        } // ObtenhaLogRetorno

        /// <summary>
        /// Retorna os dados totalizadores da execução
        /// </summary>
        /// <returns></returns>
        public string ObtenhaFooterExecucao(int? empresa = null)
        {
            // Without a company the run-wide totals are used; with one, the company must be
            // registered in TotalizadorEmp or the indexer throws.
            if (empresa == null)
                return $"\tTotal de registros processados: {TotaisExecucao.Total}" +
                        $"\r\n\t\tSincronizados com sucesso: {TotaisExecucao.Sucesso}" +
                        $"\r\n\t\tNão sincronizados (com erros): {TotaisExecucao.Falha}";

            return $"\tTotal de registros processados: {TotalizadorEmp[(int)empresa].Total}" +
                    $"\r\n\t\tSincronizados com sucesso: {TotalizadorEmp[(int)empresa].Sucesso}" +
                    $"\r\n\t\tNão sincronizados (com erros): {TotalizadorEmp[(int)empresa].Falha}";
        }

        public void AdicioneTotalizador(int empresa, int qtdTotal)
        {
            // Every total is added to both the company counter and the run-wide counter, keeping
            // their sums consistent.
            TotalizadorEmp[empresa].Total += qtdTotal;
            TotaisExecucao.Total += qtdTotal;
        }

        public void AdicioneContador(int empresa, bool isSucesso, int quantidade = 1)
        {
            // Each call counts quantidade records as success or failure for both the company and
            // the run.
            if (isSucesso)
            {
                TotaisExecucao.Sucesso += quantidade;
                TotalizadorEmp[empresa].Sucesso += quantidade;
            }
            else
            {
                TotaisExecucao.Falha += quantidade;
                TotalizadorEmp[empresa].Falha += quantidade;
            }
        }

        /// <summary>
        /// Adiciona o histórico da integração por empresa filial configurada.
        /// </summary>
        protected void ProcEmpresaFinalizado()
        {
            if (EmpresaExecucao != null)
            {
                var historico = new HistIntegracaoHCM();
                // The footer is appended to the company log itself, so the stored result holds the
                // messages followed by the totals.
                var resultado = LogsEmpresaHCM[(short)EmpresaExecucao].AppendLine(ObtenhaFooterExecucao((int)EmpresaExecucao)).ToString();
                if (string.IsNullOrEmpty(resultado))
                    resultado = erroLog.ToString();

                historico.DataInicio_hih = DataHoraInicio;
                historico.DataFim_hih = DateTime.Now;
                historico.Tipo_hih = this.TipoSincronismo;
                historico.UsrCad_hih = this.usrAtual;
                historico.EmpresaHCM_hih = (short)EmpresaExecucao;
                historico.Resultado_hih = resultado;

                // A company that logged no warning or error is recorded as SUCESSO.
                if (StatusEmp[(short)EmpresaExecucao] == null)
                    StatusEmp[(short)EmpresaExecucao] = EnumStatusExecucaoHCM.SUCESSO;

                // Status code: 0 for SUCESSO; otherwise 1 when the company had at least one
                // success and 2 when it had none. Example: ADVERTENCIA with 3 successes gives 1,
                // and ERRO with 0 gives 2.
                historico.Status_hih = (StatusEmp[(short)EmpresaExecucao] != EnumStatusExecucaoHCM.SUCESSO) ?
                    ((TotalizadorEmp[(int)EmpresaExecucao].Sucesso > 0) ? (byte)1 : (byte)2) : (byte)0;

                FabricaServicos.CriarInstanciaObjeto<IControleHistIntegracaoHCM>().Inserir(historico);

                // Removing the company stops Finalize from writing a second record for it.
                _EmpresasSelecionadas.Remove((short)EmpresaExecucao);
                // Resetting the start time and clearing the current company make later records
                // begin now and return logging to broadcast mode.
                DataHoraInicio = DateTime.Now;
                EmpresaExecucao = null;
            }
        }

        /// <summary>
        /// Writes one history record for each company still selected, meaning those not closed by
        /// ProcEmpresaFinalizado; ex marks the run as failed.
        /// </summary>
        public void Finalize(Exception ex = null)
        {
            var controleHist = FabricaServicos.CriarInstanciaObjeto<IControleHistIntegracaoHCM>();
            var historico = new HistIntegracaoHCM();

            historico.DataInicio_hih = DataHoraInicio;
            historico.DataFim_hih = DateTime.Now;
            historico.Tipo_hih = this.TipoSincronismo;
            historico.UsrCad_hih = this.usrAtual;

            foreach (var empresa in _EmpresasSelecionadas)
            {
                // The exception is logged only for companies without a status yet or for the one
                // in progress; companies that already logged a warning or error keep their own
                // outcome.
                if (ex != null && (StatusEmp[empresa] == null || EmpresaExecucao == empresa))
                {
                    // Pointing EmpresaExecucao at the company makes AddLog write the error to that
                    // company alone and set its status to ERRO.
                    EmpresaExecucao = empresa;
                    var msg = string.Empty;
                    msg = $"Ocorreu um erro inesperado na execução do sincronismo.\r\n\tErro: {ex.Message} - {ex.Source}";
                    if (ex.StackTrace != null)
                        msg += $"\r\n\tStackTrace: {ex.StackTrace}";
                    if (ex.InnerException != null)
                        msg += $"\r\n\tInner exception: {ex.InnerException.Message} - {ex.InnerException.Source}";

                    this.AddLog(msg, erro: true);
                }
                else if (StatusEmp[empresa] == null)
                    StatusEmp[empresa] = EnumStatusExecucaoHCM.SUCESSO;

                // As in ProcEmpresaFinalizado, the footer is appended to the company log before it
                // is stored.
                var resultado = LogsEmpresaHCM[empresa].AppendLine(ObtenhaFooterExecucao(empresa)).ToString();
                if (string.IsNullOrEmpty(resultado))
                    resultado = erroLog.ToString();

                historico.Resultado_hih = resultado;
                historico.EmpresaHCM_hih = empresa;
                // The enum value is stored as the status byte; a null status would be recorded as
                // ERRO.
                historico.Status_hih = (byte)(StatusEmp[empresa] ?? EnumStatusExecucaoHCM.ERRO);

                controleHist.Inserir(historico);
            }
        }


    } //classe abstrata SincronizadorHCM
} // Namespace
