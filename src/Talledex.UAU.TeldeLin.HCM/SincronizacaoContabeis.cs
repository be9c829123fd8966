/*
 * Moves pending accounting entries from the HCM web service into XML import batches for the native
 * accounting proxy. Sincronizar reads the pending rows, drops companies without HCM settings and
 * splits the rest into batches by NUMEMP, DATLAN and LOTSAP. For each batch it fetches rows from
 * R048CTB, narrows them against R048CLC, groups and sums them, adds counterpart rows and turns
 * them into XML. Batch state lives in instance fields, so these steps must run in that order, one
 * batch at a time. Failures are counted per company. Successes are counted only in
 * ConfirmaPendencias, which the proxy receives as a callback.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.IntegracaoHCMConfig.IntegracaoContabilHCM;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.IntegracaoContabilHCM;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Proxy;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;

namespace Talledex.UAU.TeldeLin.HCM;

/// <summary>
/// Runs one synchronisation pass per Sincronizar call. The fields below are overwritten batch by
/// batch, so two passes running at once on one instance would overwrite each other's batch state.
/// </summary>
internal class SincronizacaoContabeis : SincronizadorHCM, ISincronizacaoContabeis
{
    /// <summary>
    /// All pending rows read from the web service, one dictionary of field name to value per row
    /// plus an "id" key. Rows of unconfigured companies are removed from it before batching.
    /// </summary>
    private List<Dictionary<string,string>> _contabeisPendencia;

    /// <summary>
    /// Pending rows of the batch being processed, all sharing one NUMEMP, DATLAN and LOTSAP. Log
    /// messages and counters read its first row.
    /// </summary>
    private List<Dictionary<string,string>> _contabeisPendenciaAtual;

    /// <summary>
    /// Working data rows of the current batch. Each step in Sincronizar replaces it with its own
    /// output, and ConfirmaPendencias reads the final grouped list.
    /// </summary>
    private List<Dictionary<string,string>> _dadosTabelaContabeis;

    /// <summary>
    /// Rows of the current batch that AgruparPendenciasContabeis keeps before grouping. Both
    /// grouping methods read it, so it must be set before either runs.
    /// </summary>
    private List<Dictionary<string, string>> dadosFiltradosAgrupamento;

    /// <summary>
    /// Grouping fields of the current batch, or null when the default grouping was used. GetObs_lf
    /// reads it while the XML of the same batch is built.
    /// </summary>
    private List<string> _configAgrupamento;

    /// <summary>
    /// Company entries that have both an HCM company and an HCM branch. Used to filter pending
    /// rows, to find the company of each batch and to resolve each XML row.
    /// </summary>
    private List<IIntegracaoEmpresaFilialHCM> _empresasConfiguradas;

    /// <summary>
    /// Created on first use by whichever method needs it first, then shared by all of them.
    /// </summary>
    private IControleIntegracaoContabilHCM _controleIntegracaoContabilHCM;

    /// <summary>
    /// Equality filter values for CODLOT and CONGER in the R048CTB query and for NIVLAN in the
    /// R048CLC query, plus the fixed TIPO_LF element text.
    /// </summary>
    private const string CODLOT = "0";
    private const string CONGER = "0";
    private const string NIVLAN = "T";
    private const string Tipo_lf = "0";

    protected override byte TipoSincronismo => 2;
    
    public SincronizacaoContabeis(IEnumerable<short> listaEmpresas = null) : base(listaEmpresas) { }

    /// <summary>
    /// Every early return leaves only the totals recorded. An exception that is not caught inside
    /// the steps, such as a DATLAN that will not parse or a non-numeric NUMEMP, leaves this method
    /// through the rethrow and ends the pass.
    /// </summary>
    public override void Sincronizar(string usuario)
    {
        try
        {
            usrAtual = usuario;
            _empresasConfiguradas = GetEmpresasConfiguradas();
            if (!_empresasConfiguradas.Any())
            {
                AddLog("Nenhuma empresa configurada para integração");
                return;
            }

            // An empty list here also covers a failed web service query, which
            // GetPendenciasContabeis logs and turns into an empty list.
            _contabeisPendencia = GetPendenciasContabeis();
            if (!_contabeisPendencia.Any())
            {
                AddLog("Não foi encontrada nenhuma pendência contábil para integração");
                return;
            }

            // Totals are added per NUMEMP before unconfigured companies are dropped, so they
            // include rows that are later logged and removed. Example: 3 rows for company 1 and 2
            // rows for company 9 give totals of 3 and 2, even if company 9 is then removed.
            var pendenciasAgrupadasPorEmpresa = _contabeisPendencia
                .GroupBy(x => x["NUMEMP"]);
            foreach (var pendenciaAgrupadaPorEmpresa in pendenciasAgrupadasPorEmpresa)
            {
                // A NUMEMP that is not an integer makes int.Parse throw and ends the whole pass.
                AdicioneTotalizador(int.Parse(pendenciaAgrupadaPorEmpresa.Key), pendenciaAgrupadaPorEmpresa.Count());
            }
            // Removes rows in place, so the check below sees only configured companies.
            FiltrarEmpresasNaoConfiguradas();
            if (!_contabeisPendencia.Any())
            {
                AddLog("Nenhuma pendência para integrar");
                return;
            }

            // Only companies in the selection take part. A NUMEMP that does not fit in a short
            // makes short.Parse throw.
            var pendenciasAgrupadasPorEmpresaSelecionada = _contabeisPendencia
                .Where(x => _EmpresasSelecionadas.Contains(short.Parse(x["NUMEMP"])))
                .GroupBy(x => x["NUMEMP"]).ToList();
            
            foreach (var pendenciasPorEmpresaSelecionada in pendenciasAgrupadasPorEmpresaSelecionada)
            {
                // Stays set through this company's batches and is reset to null after the outer
                // loop.
                EmpresaExecucao = short.Parse(pendenciasPorEmpresaSelecionada.Key);
                // Groups by the (DATLAN, LOTSAP) pair and keeps one row per group, so each batch
                // key is visited once. Example: two rows with LOTSAP 7 and one with LOTSAP 8, all
                // on the same DATLAN, give two batches.
                foreach (var item in pendenciasPorEmpresaSelecionada.GroupBy(x => (x["DATLAN"], x["LOTSAP"])).Select(g => g.First()))
                {
                    // Selects every pending row with the same NUMEMP, DATLAN and LOTSAP as the
                    // current item. Each batch is visited once, through its first row.
                    _contabeisPendenciaAtual = _contabeisPendencia.Where(d => d["NUMEMP"] == item["NUMEMP"]
                                                                              && d["DATLAN"] == item["DATLAN"]
                                                                              && d["LOTSAP"] == item["LOTSAP"])
                        .ToList();
                    // Runs one R048CTB query per pending row of the batch.
                    _dadosTabelaContabeis = GetTabelaPendenciasContabeis();
                    // Each failure branch counts every pending row of the batch as failed and
                    // moves on to the next batch without stopping the pass.
                    if (!_dadosTabelaContabeis.Any())
                    {
                        AddLog("Nenhum dado contábil foi encontrado para integrar");
                        AdicioneContador(int.Parse(item["NUMEMP"]), false,_contabeisPendenciaAtual.Count());
                        continue;
                    }
                    // Drops data rows whose TABEVE and CODCLC pair is listed in R048CLC.
                    _dadosTabelaContabeis = FiltrarDados();
                    if (!_dadosTabelaContabeis.Any())
                    {
                        AddLog("Nenhum dado contábil foi encontrado para integrar após filtragem (TABEVE, CODCLC)");
                        AdicioneContador(int.Parse(item["NUMEMP"]), false,_contabeisPendenciaAtual.Count());
                        continue;
                    }

                    // Returns null only when no configured entry matches the batch's company.
                    _dadosTabelaContabeis = AgruparPendenciasContabeis();

                    if (_dadosTabelaContabeis == null)
                    {
                        AdicioneContador(int.Parse(item["NUMEMP"]), false, _contabeisPendenciaAtual.Count());
                        AddLog("Não foi possivel agrupar itens da pendência contábil com LOTSAP: " + item["LOTSAP"] + ", DATLAN: " + item["DATLAN"] + " e NUMEMP: " + item["NUMEMP"]);
                        continue;
                    }
                    
                    // Must run after grouping. Counterpart rows are built from the grouped rows,
                    // and their CLCPDB comes from the first row of each group.
                    _dadosTabelaContabeis = GerarContraPartidaHcm(_dadosTabelaContabeis);
                    // Returns null if any row cannot be matched to a configured branch or account,
                    // so a batch is sent only when every row converts.
                    string xml = ConverterParaXml(_dadosTabelaContabeis);

                    if (xml != null)
                    {
                        // ConfirmaPendencias is handed to the proxy as a callback. It reads
                        // _contabeisPendenciaAtual and _dadosTabelaContabeis, so those fields must
                        // still hold this batch while the call runs.
                        LancFiscalLog resposta = ObterImportarLancamentosContabeisProxy().ImportarLancamentosContabeisDoHCM(usrAtual, xml, ConfirmaPendencias);
                        // Only failure is acted on here. Successful batches are counted inside
                        // ConfirmaPendencias.
                        ProcessarResposta(resposta);
                    }
                    else
                    { 
                        AdicioneContador(int.Parse(item["NUMEMP"]), false,_contabeisPendenciaAtual.Count());
                    }
                }
                // Called once per selected company, after all its batches.
                ProcEmpresaFinalizado();
            }
            EmpresaExecucao = null;
        }
        catch
        { 
            throw;
        }
    }
    
    /// <summary>
    /// Builds one counterpart row for each row whose CLCPDB is present, non-empty and not "0". The
    /// copy gets the opposite DEBCRE and keeps only the account of its new side, and the source row
    /// gets CONTACPARTIDA. Example: DEBCRE "C", CONDEB "200", CONCRE "100" gives a copy with DEBCRE
    /// "D", CONDEB "200", CONCRE "", and the original gets CONTACPARTIDA "200". The input list
    /// itself is extended and returned.
    /// </summary>
    public List<Dictionary<string, string>> GerarContraPartidaHcm(List<Dictionary<string, string>> dadosTabelaContabeis)
    {
        try
        {
            // Counterparts are collected separately and appended after the loop, because adding to
            // dadosTabelaContabeis while enumerating it would throw.
            var dadosTabelaContabeisComContraPartida = new List<Dictionary<string, string>>(dadosTabelaContabeis.Count);

            foreach (var item in dadosTabelaContabeis)
            {
                if (item.TryGetValue("CLCPDB", out var clcpdb) && !string.IsNullOrEmpty(clcpdb) && clcpdb != "0")
                {
                    // The copy is taken before CONTACPARTIDA is written on the source. The
                    // counterpart therefore has a CONTACPARTIDA only if the source already had
                    // one, and otherwise ImportarPorContaReduzidaContraPartida returns an empty
                    // counterpart for it.
                    var novoItem = new Dictionary<string, string>(item);
                    if (novoItem.TryGetValue("DEBCRE", out var debCre))
                    {
                        // A DEBCRE other than "C" or "D" still yields a counterpart, copied
                        // unchanged. When the needed account key is missing, DEBCRE is flipped but
                        // both accounts stay as copied.
                        switch (debCre)
                        {
                            case "C":
                                novoItem["DEBCRE"] = "D";
                                if (novoItem.TryGetValue("CONDEB", out var conContaDeb))
                                {
                                    novoItem["CONDEB"] = conContaDeb;
                                    novoItem["CONCRE"] = string.Empty;
                                    // The counterpart account of a credit row is its own debit
                                    // account, and the debit branch below mirrors this with
                                    // CONCRE.
                                    item["CONTACPARTIDA"] = item.ContainsKey("CONDEB") ? item["CONDEB"] : string.Empty;
                                }
                                break;
                            case "D":
                                novoItem["DEBCRE"] = "C";
                                if (novoItem.TryGetValue("CONCRE", out var conContaEre))
                                {
                                    novoItem["CONCRE"] = conContaEre;
                                    novoItem["CONDEB"] = string.Empty;
                                    item["CONTACPARTIDA"] = item.ContainsKey("CONCRE") ? item["CONCRE"] : string.Empty;
                                }
                                break;
                        }
                    }
                    dadosTabelaContabeisComContraPartida.Add(novoItem);
                }
            }

            // Adicionar os itens contra partida ao final da lista original
            dadosTabelaContabeis.AddRange(dadosTabelaContabeisComContraPartida);

            // Same list instance as the argument, now with the counterparts at the end.
            return dadosTabelaContabeis;
        }
        catch
        {
            throw;
        }
    }

    /// <summary>
    /// Obtém o proxy de importação de lançamentos contábeis (nativo)
    /// </summary>
    /// <returns></returns>
    private IImportarLancamentosContabeisProxy ObterImportarLancamentosContabeisProxy()
    {
        // Asks the factory for an instance and asks a second time when the first call returns
        // null. A second null is returned as it is.
        var result = FabricaServicos.CriarInstanciaObjeto<IImportarLancamentosContabeisProxy>();

        if (result == null)
            result = FabricaServicos.CriarInstanciaObjeto<IImportarLancamentosContabeisProxy>();

        return result;
    }

    /// <summary>
    /// Processa a resposta retornada pela API de integração do HCM.
    /// </summary>
    /// <param name="resposta">Objeto contendo a resposta da API.</param>
    private void ProcessarResposta(LancFiscalLog resposta)
    {
        // On failure, every row in the batch is counted as failed.
        if (!resposta.Sucesso)
        {
            // Reads the batch keys from the first pending row. The batch cannot be empty here,
            // because it was selected with the condition that matched its own first row.
            this.AddLog("Erro ao processar dados da pendência contábil empresa HCM : " + _contabeisPendenciaAtual[0]["NUMEMP"] + ", Data lançamento: " + _contabeisPendenciaAtual[0]["DATLAN"] + ", Lote: " + _contabeisPendenciaAtual[0]["LOTSAP"]);
            this.AdicioneContador(int.Parse(_contabeisPendenciaAtual[0]["NUMEMP"]), false, _contabeisPendenciaAtual.Count);
            this.AddLog(resposta.Mensagem);
        }
    }

    /// <summary>
    /// Returns whether the web service accepted the confirmation. The ids sent are those of current
    /// pending rows that have a data row with the same NUMEMP, DATLAN and LOTSAP. All rows of a
    /// batch share those keys, so either every id is sent or none is.
    /// </summary>
    private bool ConfirmaPendencias()
    {
        var pendenciasId = _contabeisPendenciaAtual.Where(x => _dadosTabelaContabeis.Any(y => y.ContainsKey("NUMEMP") && y["NUMEMP"].Equals(x["NUMEMP"]) && y.ContainsKey("DATLAN") && y["DATLAN"].Equals(x["DATLAN"]) && y.ContainsKey("LOTSAP") && y["LOTSAP"].Equals(x["LOTSAP"]))).Select(x => x["id"]).ToList();

        // Every id is sent with status "C".
        var result = Webservice.ConfirmarPendencias(pendenciasId.Select(x => new integracoesConfirmarPendenciasInPendencia
        {
            id = x,
            status = "C"
        }).ToArray(), ref erroLog);

        // A null pendencia array counts as no rejected ids. Any returned entry with status "E"
        // marks the confirmation as failed.
        var pendenciasConfirmar = result.pendencia?.Where(x => x.status == "E").ToList() ?? new List<integracoesConfirmarPendenciasOutPendencia>();
        var confirmaPendencias = false;
        // The confirmation also fails when erroExecucao holds any text, even if no entry came
        // back.
        if (!string.IsNullOrEmpty(result.erroExecucao) || pendenciasConfirmar.Any())
        {
            confirmaPendencias = false;
        }
        else
        {
            confirmaPendencias = true;
        }

        if (!confirmaPendencias)
        {
            // No failure counter is added here; a failed confirmation is only logged.
            AddLog($"Erro ao confirmar pendência contábil empresa HCM: {_contabeisPendenciaAtual[0]["NUMEMP"]}, Data lançamento: {_contabeisPendenciaAtual[0]["DATLAN"]}, Lote: {_contabeisPendenciaAtual[0]["LOTSAP"]}");
        }
        else
        {
            AddLog($"pendência contábil confirmada e dados importados com sucesso empresa HCM: {_contabeisPendenciaAtual[0]["NUMEMP"]}, Data lançamento: {_contabeisPendenciaAtual[0]["DATLAN"]}, Lote: {_contabeisPendenciaAtual[0]["LOTSAP"]}", false);

            // The success counters are added only after the web service confirms.
            foreach (var agrupaItemContabil in _contabeisPendenciaAtual.Where(x => _dadosTabelaContabeis.Any(y => y.ContainsKey("NUMEMP") && y["NUMEMP"].Equals(x["NUMEMP"]) && y.ContainsKey("DATLAN") && y["DATLAN"].Equals(x["DATLAN"]) && y.ContainsKey("LOTSAP") && y["LOTSAP"].Equals(x["LOTSAP"]))).GroupBy(x => x["NUMEMP"]))
            {
                // The batch has a single company, so this makes one counter call with the count of
                // matched rows.
                AdicioneContador(int.Parse(agrupaItemContabil.Key), true, agrupaItemContabil.Count());
            }
        }

        return confirmaPendencias;
    }
    
    /// <summary>
    /// Retorna as empresas configuradas com ID_EmpresaHCM e ID_FilialHCM.
    /// </summary>
    /// <returns></returns>
    private List<IIntegracaoEmpresaFilialHCM> GetEmpresasConfiguradas()
    {
        // An entry missing either HCM value is left out of every later lookup.
        return ListaEmpresasConfiguradasCompleto().Where(x => x.EmpresaHCM_iefh != null && x.FilialHCM_iefh != null).ToList();
    }

    private void FiltrarEmpresasNaoConfiguradas()
    {
        // Compares EmpresaHCM_iefh as text with NUMEMP, so both must be written the same way; for
        // example, "1" and "01" do not match.
        var empresasNaoConfiguradas = _contabeisPendencia.Where(x => !_empresasConfiguradas.Exists(y => y.EmpresaHCM_iefh.ToString() == x["NUMEMP"])).ToList();

        // Logs each unconfigured company once, however many rows it has.
        foreach (var empresa in empresasNaoConfiguradas.Select(x => x["NUMEMP"]).Distinct())
        {
            AddLog("A empresa número: " + empresa + " possui pendências contábeis, mas não está cadastrada para integrar!");
        }
        
        // Removes every row whose NUMEMP is among the unconfigured ones.
        _contabeisPendencia.RemoveAll(x => empresasNaoConfiguradas.Exists(y => y["NUMEMP"] == x["NUMEMP"]));
    }

    private List<Dictionary<string, string>> GetPendenciasContabeis()
    {
        try
        {
            // Reads the pending rows of R048CTB, passing an empty second argument.
            var retorno = Webservice.ConsultarPendencias("R048CTB", "", ref erroLog);

            return retorno?.ocorrencia?.Select(x =>
            {
                // Turns each occurrence's fields into a name-to-value dictionary. A repeated field
                // name makes ToDictionary throw, and the catch below turns that into an empty
                // list.
                var campos = x?.campo?.ToDictionary(y => y.nome, y => y.valor);
                if (campos != null)
                {
                    // Stores the occurrence id under "id", overwriting any field of that name.
                    // ConfirmaPendencias sends these ids back.
                    campos["id"] = x.id;
                }
                return campos;
            }).ToList() ?? new List<Dictionary<string, string>>();
        }
        catch (Exception erro)
        {

            // Any failure is logged with its message, source and inner message, and reported as no
            // pending rows.
            string mensagem = $"Ocorreu um erro inesperado na leitura de dados da consulta. Erro: {erro.Message} - {erro.Source}";
            if (erro.InnerException != null)
            {
                mensagem += $"\r\n\tInnerException: {erro.InnerException.Message}";
            }
            AddLog(mensagem);
            return new List<Dictionary<string, string>>();
        }

    }

    private List<Dictionary<string, string>> GetTabelaPendenciasContabeis()
    {
        try
        {
            var consultar = CriaConsultaPendencia();

            // Each text the call passes to the callback is logged through
            // AddLogInconsistenciaPreenchida.
            var result = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn {consulta = consultar}, (sql) => AddLogInconsistenciaPreenchida(sql));

            // Skips occurrences without a resultado and flattens all resultado rows into one list
            // of field dictionaries. Failures are logged below and return an empty list.
            return result.ocorrencia?.Where(x => x.resultado != null).SelectMany(x => x.resultado).Select(x => x?.campo?.ToDictionary(d => d.nome, d => d.valor)).ToList() ?? new List<Dictionary<string, string>>();
        }
        catch (Exception erro)
        {
            string mensagem = $"Ocorreu um erro inesperado na leitura de dados da tabela contábil. Erro: {erro.Message} - {erro.Source}";
            if (erro.InnerException != null)
            {
                mensagem += $"\r\n\tInnerException: {erro.InnerException.Message}";
            }
            AddLog(mensagem);
            return new List<Dictionary<string, string>>();
        }
    }

    /// <summary>
    /// Builds one R048CTB query per pending row of the batch. Each query filters on that row's
    /// LOTSAP, DATLAN and NUMEMP and on the CODLOT and CONGER constants.
    /// </summary>
    private integracoesConsultarTabelasInConsulta[] CriaConsultaPendencia()
    {
        var filtros = _contabeisPendenciaAtual.Select(contabeisPendencia => new integracoesConsultarTabelasInConsulta
        {
            tabela = "R048CTB",
            filtro = CriaFiltro(("LOTSAP", contabeisPendencia["LOTSAP"]), ("DATLAN", contabeisPendencia["DATLAN"]), ("NUMEMP", contabeisPendencia["NUMEMP"]), ("CODLOT", CODLOT), ("CONGER", CONGER))
        }).ToArray();
        return filtros;
    }

    /// <summary>
    /// Reads every R048CLC row whose NIVLAN equals the constant and returns the current data rows
    /// whose TABEVE and CODCLC pair is not among them. Rows lacking either key are dropped too.
    /// Example: if R048CLC lists (10, 5), a row with TABEVE 10 and CODCLC 5 is removed and one with
    /// 10 and 6 stays. Web service errors here are not caught.
    /// </summary>
    public List<Dictionary<string, string>> FiltrarDados()
    {
        var consultar = new integracoesConsultarTabelasIn
        {
            consulta = new integracoesConsultarTabelasInConsulta[]
            {
                new integracoesConsultarTabelasInConsulta()
                {
                    tabela = "R048CLC",
                    campos = "TABEVE,CODCLC,NIVLAN",
                    filtro = CriaFiltro(
                        ("NIVLAN", NIVLAN))
                }
            }
        };

        var result = Webservice.ConsultarTabelas(consultar, (sql) => AddLogInconsistenciaPreenchida(sql));

        // Holds the pairs that exclude a data row.
        var resultadosValidos = new HashSet<(string tabeve, string codclc)>();

        if (result?.ocorrencia != null)
        {
            // Pairs with an empty or missing TABEVE or CODCLC are never added, so they exclude
            // nothing.
            foreach (var (tabeve, codclc) in result.ocorrencia
                         .Where(ocorrencia => ocorrencia.resultado != null)
                         .SelectMany(ocorrencia => ocorrencia.resultado, (ocorrencia, resultado) => new { ocorrencia, resultado })
                         .Select(b => new
                         {
                             tabeve = Array.Find(b.resultado.campo, campo => campo.nome == "TABEVE")?.valor,
                             codclc = Array.Find(b.resultado.campo, campo => campo.nome == "CODCLC")?.valor
                         })
                         .Where(b => !string.IsNullOrEmpty(b.tabeve) && !string.IsNullOrEmpty(b.codclc))
                         .Select(b => (b.tabeve, b.codclc)))
            {
                resultadosValidos.Add((tabeve, codclc));
            }
        }

        // The comparison is exact and case-sensitive on the text values.
        return _dadosTabelaContabeis
            .Where(registro => registro.TryGetValue("TABEVE", out var tabeve) &&
                               registro.TryGetValue("CODCLC", out var codclc) &&
                               !resultadosValidos.Contains((tabeve, codclc)))
            .ToList();
    }
    
    /// <summary>
    /// Each (field, value) pair becomes one filter with condition "="; passing no pairs gives an
    /// empty array.
    /// </summary>
    private integracoesConsultarTabelasInConsultaFiltro[] CriaFiltro(params (string Item1, string Item2)[] filtros)
    {
        return filtros.Select(filtro => new integracoesConsultarTabelasInConsultaFiltro
        {
            campo = filtro.Item1,
            condicao = "=",
            valor = filtro.Item2
        }).ToArray();
    }

    /// <summary>
    /// Narrows the data rows to the batch keys and finds the batch's company entry. It then uses
    /// the configured grouping when any grouping fields are in force on DATLAN, and the default
    /// grouping otherwise. A DATLAN that will not parse makes VerificarConfiguracaoContabilVigente
    /// throw out of the pass.
    /// </summary>
    public List<Dictionary<string, string>> AgruparPendenciasContabeis()
    {
        var resultado = new List<Dictionary<string, string>>();
        var numEmp = _contabeisPendenciaAtual[0]["NUMEMP"];
        var datLan = _contabeisPendenciaAtual[0]["DATLAN"];
        var lotsap = _contabeisPendenciaAtual[0]["LOTSAP"];
        
        // A data row missing NUMEMP, DATLAN or LOTSAP makes the indexer throw
        // KeyNotFoundException.
        dadosFiltradosAgrupamento = _dadosTabelaContabeis
            .Where(d => d["NUMEMP"] == numEmp && d["DATLAN"] == datLan && d["LOTSAP"] == lotsap)
            .ToList();
        
        // Matched by company only, as text. The branch is checked per row later, in
        // ConverterParaXml.
        var empresaConfigurada = _empresasConfiguradas
            .Find(e => e.EmpresaHCM_iefh.ToString() == _contabeisPendenciaAtual[0]["NUMEMP"]);
        if (empresaConfigurada == null)
        {
            AddLog("Erro ao encontrar empresa configurada");
            return null;
        }
        
        var camposConfigurados = VerificarConfiguracaoContabilVigente(empresaConfigurada.Empresa_iefh, datLan);
        
        if (camposConfigurados.Count > 0)
        {
            resultado.AddRange(AgruparPendenciasContabeisConfigurado(camposConfigurados));
        }
        else
        {
            _configAgrupamento = null;
            resultado.AddRange(AgruparPendenciasContabeisPadrao());
        }
        
        return resultado;
    }
    
    /// <summary>
    /// Parses dtaLanc with the current culture and lists the grouping fields in force for that
    /// company on that date. ToList materializes them so the caller can check Count.
    /// </summary>
    public List<string> VerificarConfiguracaoContabilVigente(int idEmpresa, string dtaLanc)
    {
        // valida se a dtaLanc veio no formato data, caso não vier (throw exception "dataLanc deve ser uma data válida")
        if (!DateTime.TryParse(dtaLanc, out var dtaLancData))
        {
            throw new ArgumentException("dataLanc deve ser uma data válida.", nameof(dtaLanc));
        }
        
        if (_controleIntegracaoContabilHCM == null)
        {
            _controleIntegracaoContabilHCM = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoContabilHCM>();
        }
        
        return _controleIntegracaoContabilHCM.ListarAgrupamentosVigentes(idEmpresa, dtaLancData).ToList();
    }

    /// <summary>
    /// Groups by company, branch, date, DEBCRE, the account of that side and the work value from
    /// ObterValorObra, and sorts in that order. Each group becomes a copy of its first row with
    /// VALLAN replaced by the group sum. Fields outside the key, such as CLCPDB or HISPAD, come
    /// from the first row only.
    /// </summary>
    public List<Dictionary<string, string>> AgruparPendenciasContabeisPadrao()
    {
        return dadosFiltradosAgrupamento
            .GroupBy(p => new { 
                Empresa = p["NUMEMP"],
                Filial = p["CODFIL"],
                DataLancamento = p["DATLAN"],
                TipoLancamento = p["DEBCRE"],
                ContaContabil = p["DEBCRE"] == "C" ? p["CONCRE"] : p["CONDEB"],
                ObraPadrao = ObterValorObra(p)
            })
            .OrderBy(g => g.Key.Empresa)
            .ThenBy(g => g.Key.Filial)
            .ThenBy(g => g.Key.DataLancamento)
            .ThenBy(g => g.Key.TipoLancamento)
            .ThenBy(g => g.Key.ContaContabil)
            .ThenBy(g => g.Key.ObraPadrao)
            .Select(g =>
            {
                var item = g.First();
                // Commas become dots before an invariant parse. For example, "10,50" and "4,25"
                // sum to 14.75 and are formatted as "14.75". A VALLAN with both a thousands mark
                // and a decimal comma does not parse and throws.
                decimal valorTotal = g.Sum(p => decimal.Parse(p["VALLAN"].Replace(',', '.'), System.Globalization.CultureInfo.InvariantCulture));
                var valorFormatado = valorTotal.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);

                return new Dictionary<string, string>(item) {
                    ["VALLAN"] = valorFormatado
                };
            })
            .ToList();
    }
    
    /// <summary>
    /// Works like the default grouping with one more key: the values of the configured fields
    /// joined by "|", a missing field counting as empty. Example: fields NUMCAD and CODCAL with
    /// values 12 and 7 give "12|7", so rows that differ in either value are summed separately.
    /// </summary>
    public List<Dictionary<string, string>> AgruparPendenciasContabeisConfigurado(List<string> camposConfigurados)
    {
        // Kept so GetObs_lf can list the configured fields later. It is cleared when a batch
        // uses the default grouping.
        _configAgrupamento = camposConfigurados;
        return dadosFiltradosAgrupamento
            .GroupBy(p => new
            {
                Empresa = p["NUMEMP"],
                Filial = p["CODFIL"],
                DataLancamento = p["DATLAN"],
                TipoLancamento = p["DEBCRE"],
                ContaContabil = p["DEBCRE"] == "C" ? p["CONCRE"] : p["CONDEB"],
                ObraPadrao = ObterValorObra(p),
                ValoresCamposConfigurados = string.Join("|",
                    camposConfigurados
                        .Select(campo => p.ContainsKey(campo) ? p[campo] : string.Empty)
                )
            })
            .OrderBy(g => g.Key.Empresa)
            .ThenBy(g => g.Key.Filial)
            .ThenBy(g => g.Key.DataLancamento)
            .ThenBy(g => g.Key.TipoLancamento)
            .ThenBy(g => g.Key.ContaContabil)
            .ThenBy(g => g.Key.ObraPadrao)
            .ThenBy(g => g.Key.ValoresCamposConfigurados)
            .Select(g =>
            {
                var item = g.First();
                decimal valorTotal = g.Sum(p => decimal.Parse(p["VALLAN"].Replace(',', '.'), System.Globalization.CultureInfo.InvariantCulture));
                var valorFormatado = valorTotal.ToString("F2", System.Globalization.CultureInfo.InvariantCulture);

                return new Dictionary<string, string>(item) {
                    ["VALLAN"] = valorFormatado
                };
            })
            .ToList();
    }

    /// <summary>
    /// A missing key reads as an empty string instead of throwing.
    /// </summary>
    private static string GetValueOrDefault(Dictionary<string, string> dict, string key) {
        return dict.TryGetValue(key, out var value) ? value : string.Empty;
    }

    // Método para obter o valor do campo obra (CCURAT ou CODCCU)
    private static string ObterValorObra(Dictionary<string, string> dict) {
        var ccurat = GetValueOrDefault(dict, "CCURAT");
        var codccu = GetValueOrDefault(dict, "CODCCU");

        // Retorna CCURAT se não for nulo e não for vazio; caso contrário, retorna CODCCU
        return string.IsNullOrEmpty(ccurat) ? codccu : ccurat;
    }
    
    /// <summary>
    /// Writes one LancFiscal element per row under a Lancamentos root in the given namespace. Any
    /// row with no matching company and branch entry, no resolvable account or a failed counterpart
    /// lookup makes the whole method return null, and the rows already built are discarded.
    /// </summary>
    public string ConverterParaXml(List<Dictionary<string, string>> dadosImportacao)
    {
        XNamespace ns = "http://www.erp.example";
        var root = new XElement(ns + "Lancamentos");
        foreach (var dict in dadosImportacao)
        {
            // Matches both NUMEMP and CODFIL, so a configured company with an unconfigured branch
            // passes the earlier filters and fails only here.
            var empresaConfigurada = _empresasConfiguradas.Find(e => e.EmpresaHCM_iefh.ToString() == dict["NUMEMP"] && e.FilialHCM_iefh.ToString() == dict["CODFIL"]);
            if (empresaConfigurada == null)
            {
                AddLog($"A empresa: {dict["NUMEMP"]} possui pendências contábeis, mas não está cadastrada para a filial: {dict["CODFIL"]}  para integrar!");
                return null;
            }

            var contaReduzida = ImportarPorContaReduzida(dict, empresaConfigurada.Empresa_iefh);
            // An empty account also aborts, which covers a blank account when the reduced-account
            // setting does not apply.
            if (string.IsNullOrEmpty(contaReduzida))
            {
                return null;
            }

            // An empty string means no counterpart and is written as empty CDATA; null means the
            // lookup failed.
            var contaReduzidaContraPartida = ImportarPorContaReduzidaContraPartida(dict, empresaConfigurada.Empresa_iefh);
            if (contaReduzidaContraPartida == null)
            {
                return null;
            }
            
            // The comma becomes a dot, and the text is written as it is, without being parsed.
            var vlanc = GetValueOrDefault(dict, "VALLAN");
            vlanc = vlanc.Replace(',', '.');
            var lote = new XElement(ns + "LancFiscal");
            // expectedType only chooses between CDATA for strings and plain text for other types;
            // values are not converted.
            AddElementBasedOnType(lote, ns, "EMPRESA_LF", empresaConfigurada.Empresa_iefh, typeof(short));             // short
            AddElementBasedOnType(lote, ns, "DATA_LF", GetValueOrDefault(dict, "DATLAN"), typeof(string));         // "04/11/2024 00:00:00"
            AddElementBasedOnType(lote, ns, "VALOR_LF", vlanc, typeof(decimal));           // decimal
            AddElementBasedOnType(lote, ns, "CONTA_LF", contaReduzida, typeof(string));           // string
            AddElementBasedOnType(lote, ns, "ACAO_LF", GetAcaoLF(dict), typeof(string));            // string
            AddElementBasedOnType(lote, ns, "HISTORICO_LF", GetHistorico_LF(dict), typeof(string));        // string
            AddElementBasedOnType(lote, ns, "DOC_LF", GetValueOrDefault(dict, "NUMDOC"), typeof(string));        // string
            AddElementBasedOnType(lote, ns, "OBRA_LF", GetObraLF(dict), typeof(string));        // string
            AddElementBasedOnType(lote, ns, "NUMCHEQUE_LF", string.Empty, typeof(string));      // string
            AddElementBasedOnType(lote, ns, "CATEGMOVFIN_LF", string.Empty, typeof(string));    // string
            AddElementBasedOnType(lote, ns, "NUMSEQ_LF", GetValueOrDefault(dict, "LOTSAP"), typeof(double));       // double
            AddElementBasedOnType(lote, ns, "CONTACPARTIDA_LF", contaReduzidaContraPartida, typeof(string)); // string
            AddElementBasedOnType(lote, ns, "TIPO_LF", Tipo_lf, typeof(sbyte));             // "0"
            AddElementBasedOnType(lote, ns, "IDLanc_LF", GetIDLanc_LF(dict), typeof(string));        // string
            AddElementBasedOnType(lote, ns, "OBS_LF", GetObs_lf(dict), typeof(string));           // string
            AddElementBasedOnType(lote, ns, "EMPRESAINVESTIDA_LF", 0, typeof(short));    // short
            root.Add(lote);
        }

        var xmlDocument = new XDocument(root);
        // XDocument.ToString writes the document without an XML declaration.
        return xmlDocument.ToString();
    }

    /// <summary>
    /// Returns the resolved account, or null when it is empty and the reduced-account setting
    /// applies. ObterContaCompleta sets _possuiConfiguracaoContaReduzida before returning, so
    /// .Value always has a value when this line is reached.
    /// </summary>
    private string ImportarPorContaReduzida(Dictionary<string, string> dict, int idEmpresa)
    {
        string conta = ObterContaCompleta(dict, idEmpresa);

        if (string.IsNullOrEmpty(conta) && _possuiConfiguracaoContaReduzida.Value)
        {
            return null;
        }

        return conta;
    }
    
    /// <summary>
    /// Resolves the counterpart account on a copy of the row. The copy gets CONTACPARTIDA on the
    /// account side that ObterContaCompleta reads for the row's DEBCRE, with the other side
    /// cleared. Example: DEBCRE "C" and CONTACPARTIDA "200" look up CONCRE "200". Returns
    /// string.Empty when there is no counterpart and null when it cannot be resolved.
    /// </summary>
    private string ImportarPorContaReduzidaContraPartida(Dictionary<string, string> dict, int idEmpresa)
    {
        string contaContraPartida = null;

        // Criar uma nova cópia do dicionário
        var contasContraPartida = new Dictionary<string, string>(dict);

        if (dict.ContainsKey("CONTACPARTIDA") && !string.IsNullOrEmpty(dict["CONTACPARTIDA"]))
        {
            if (dict["DEBCRE"] == "C")
            {
                contasContraPartida["CONDEB"] = string.Empty;
                contasContraPartida["CONCRE"] = dict["CONTACPARTIDA"];
            }
            else
            {
                contasContraPartida["CONCRE"] = string.Empty;
                contasContraPartida["CONDEB"] = dict["CONTACPARTIDA"];
            }

            contaContraPartida = ObterContaCompleta(contasContraPartida, idEmpresa);

            return string.IsNullOrEmpty(contaContraPartida) ? null : contaContraPartida;
        }

        return string.Empty;
    }

    /// <summary>
    /// Whether the reduced-account setting applies, cached for the last company and DATLAN text
    /// below; null until ObterContaCompleta first runs.
    /// </summary>
    private bool? _possuiConfiguracaoContaReduzida;
    private int? _ultimaEmpresaContaReduzida;
    private string _ultimaDataContaReduzida;
    /// <summary>
    /// Parses dtaLanc with the current culture and asks the shared controller whether the
    /// reduced-account setting applies on that date.
    /// </summary>
    private bool PossuiConfiguracaoContaReduzida(int idEmpresa, string dtaLanc)
    {        
        // valida se a dtaLanc veio no formato data, caso não vier (throw exception "dataLanc deve ser uma data válida")
        if (!DateTime.TryParse(dtaLanc, out var dtaLancData))
        {
            throw new ArgumentException("dataLanc deve ser uma data válida.", nameof(dtaLanc));
        }

        if (_controleIntegracaoContabilHCM == null)
        {
            _controleIntegracaoContabilHCM = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoContabilHCM>();
        }
        
        return _controleIntegracaoContabilHCM.PossuiConfiguracaoContaReduzida(idEmpresa, dtaLancData);
    }
    
    /// <summary>
    /// Only the year of dtaLanc is passed on, so one lookup serves every date in that year. This
    /// matches the year-based cache keys in ObterContaCompleta.
    /// </summary>
    private IEnumerable<(int codplc, string plc)> BuscaContaCompletaPorContaReduzida(int idEmpresa, string dtaLanc, int contaReduzida)
    {        
        // valida se a dtaLanc veio no formato data, caso não vier (throw exception "dataLanc deve ser uma data válida")
        if (!DateTime.TryParse(dtaLanc, out var dtaLancData))
        {
            throw new ArgumentException("dataLanc deve ser uma data válida.", nameof(dtaLanc));
        }

        if (_controleIntegracaoContabilHCM == null)
        {
            _controleIntegracaoContabilHCM = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoContabilHCM>();
        }
        
        return _controleIntegracaoContabilHCM.BuscaContaCompletaPorContaReduzida(idEmpresa, dtaLancData.Year, contaReduzida);
    }

    // cache de contas reduzidas para não ficar consultando o banco toda hora
    private Dictionary<string, string> _cacheContasReduzidas = new ();
    /// <summary>
    /// Resolves the account of the row's side. When the reduced-account setting applies, that value
    /// is treated as a reduced account and looked up, with caching, to get the full account.
    /// Otherwise the value is returned unchanged. Null means the account could not be resolved, and
    /// the reason has already been logged.
    /// </summary>
    public string ObterContaCompleta(Dictionary<string, string> dict, int idEmpresa) {
        try {
            var dtaLanc = dict["DATLAN"];

            // Re-queried when the company or the entry date changes.
            if (_possuiConfiguracaoContaReduzida == null || _ultimaEmpresaContaReduzida != idEmpresa || _ultimaDataContaReduzida != dtaLanc)
            {
                // Throws ArgumentException for a DATLAN that will not parse. This call is outside
                // the inner try, so the error leaves the method.
                _possuiConfiguracaoContaReduzida = PossuiConfiguracaoContaReduzida(idEmpresa, dtaLanc);
                _ultimaEmpresaContaReduzida = idEmpresa;
                _ultimaDataContaReduzida = dtaLanc;
            }

            // Se a empresa possui configuração de conta reduzida, usar o método específico
            if (_possuiConfiguracaoContaReduzida.Value) {
                // DEBCRE "D" reads CONDEB; any other value reads CONCRE.
                var contaReduzida = dict["DEBCRE"] == "D" ? dict["CONDEB"] : dict["CONCRE"];
                
                if (string.IsNullOrEmpty(contaReduzida)) {
                    AddLog($"Conta reduzida não informada para o lançamento: Empresa {dict["NUMEMP"]}, Data {dict["DATLAN"]}, Lote {dict["LOTSAP"]}");
                    return null;
                }

                // Tenta retornar da cache
                var chaveCache = $"{idEmpresa}|{(DateTime.TryParse(dtaLanc, out var dataCache) ? dataCache.Year.ToString() : dtaLanc)}|{contaReduzida}";
                if (_cacheContasReduzidas.TryGetValue(chaveCache, out var contaCompleta))
                {
                    // A cached null logs the not-found message again for every row that hits it,
                    // without a new lookup.
                    if (contaCompleta == null) {
                        AddLog($"Conta contábil não encontrada para a conta reduzida {contaReduzida} no lançamento: Empresa {dict["NUMEMP"]}, Data {dict["DATLAN"]}, Lote {dict["LOTSAP"]}");
                        return null;
                    }
                    
                    return contaCompleta;
                }
                
                // Validar conta reduzida como número
                if (!int.TryParse(contaReduzida, out int contaReduzidaInt))
                {
                    var numcad = GetValueOrDefault(dict, "NUMCAD");
                    var codfil = GetValueOrDefault(dict, "CODFIL");
                    var codcal = GetValueOrDefault(dict, "CODCAL");
                    var codclc = GetValueOrDefault(dict, "CODCLC");
                    
                    AddLog($"Conta [{contaReduzida}] não é válida como conta reduzida no lançamento: Empresa {dict["NUMEMP"]}, Filial {codfil}, Data {dict["DATLAN"]}, Lote {dict["LOTSAP"]}, NUMCAD {numcad}, CODCAL {codcal}, CODCLC {codclc}");
                    
                    _cacheContasReduzidas[chaveCache] = null; // Cache negativo para conta inválida             

                    return null;
                }

                // Only ArgumentException is caught; any other error from the lookup propagates.
                try {
                    var contasCompletas = BuscaContaCompletaPorContaReduzida(idEmpresa, dict["DATLAN"], contaReduzidaInt);
                    if (!contasCompletas.Any())
                    {
                        _cacheContasReduzidas[chaveCache] = null; // Cache negativo
                        AddLog($"Conta contábil não encontrada para a conta reduzida {contaReduzida} no lançamento: Empresa {dict["NUMEMP"]}, Data {dict["DATLAN"]}, Lote {dict["LOTSAP"]}");
                        return null;
                    }

                    // When several full accounts match, the first one returned is used.
                    contaCompleta = contasCompletas.First().plc;
                    _cacheContasReduzidas[chaveCache] = contaCompleta; // Cache positivo

                    return contaCompleta;
                }
                catch (ArgumentException ex)
                {
                    var numcad = GetValueOrDefault(dict, "NUMCAD");
                    var codfil = GetValueOrDefault(dict, "CODFIL");
                    var codcal = GetValueOrDefault(dict, "CODCAL");
                    var codclc = GetValueOrDefault(dict, "CODCLC");
                    
                    var mensagemErro = $"Erro ao processar conta [{contaReduzida}] no lançamento: Empresa {dict["NUMEMP"]}, Filial {codfil}, Data {dict["DATLAN"]}, Lote {dict["LOTSAP"]}, NUMCAD {numcad}, CODCAL {codcal}, CODCLC {codclc}. Erro: {ex.Message}";
                    if (ex.InnerException != null) 
                    {
                        mensagemErro += $" InnerException: {ex.InnerException.Message}";
                    }
                    
                    AddLog(mensagemErro);
                    _cacheContasReduzidas[chaveCache] = null; // Cache negativo para erro
                    return null;
                }
            }

            // Caso contrário, retornar o valor padrão associado ao tipo de lançamento
            return dict["DEBCRE"] == "D" ? dict["CONDEB"] : dict["CONCRE"];
        } catch {
            throw;
        }
    }
    
    /// <summary>
    /// Builds a fixed text around the row's LOTSAP; for example, LOTSAP 15 gives "Integração nativa
    /// com o HCM LOTSAP(15)".
    /// </summary>
    private string GetIDLanc_LF(Dictionary<string, string> dict) {

        var IDLanc = "Integração nativa com o HCM LOTSAP(" + dict["LOTSAP"] + ")";

        return IDLanc;
    }

    /// <summary>
    /// Cachear o ultimo codigo de historico HCM
    /// </summary>
    private string _ultimoCodigoHistorico;
    /// <summary>
    /// Description returned for _ultimoCodigoHistorico, reused while consecutive rows share the
    /// same HISPAD.
    /// </summary>
    private string _ultimaDescricaoHistorico;
    /// <summary>
    /// Looks up the description of HISPAD, reusing the last result when the code repeats. Returns
    /// "(code, description)", or CPLHIS when the description is empty, cut to 500 characters.
    /// Example: HISPAD 12 with description "ABC" gives "(12, ABC)". A row without a HISPAD key
    /// makes the indexer throw.
    /// </summary>
    private string GetHistorico_LF(Dictionary<string, string> dict) {
        
        if (_controleIntegracaoContabilHCM == null)
        {
            _controleIntegracaoContabilHCM = FabricaServicos.CriarInstanciaObjeto<IControleIntegracaoContabilHCM>();
        }
        
        var codigoHistorico = dict["HISPAD"];
        
        var complementoHistorico = GetValueOrDefault(dict, "CPLHIS");
        
        string descricaoHistorico;
        if (codigoHistorico == _ultimoCodigoHistorico)
        {
            descricaoHistorico = _ultimaDescricaoHistorico;
        }
        else
        {
            descricaoHistorico = _controleIntegracaoContabilHCM.ListarHistoricoPadrao(0, codigoHistorico);
            _ultimoCodigoHistorico = codigoHistorico;
            _ultimaDescricaoHistorico = descricaoHistorico;
        }
        
        var historico = !string.IsNullOrEmpty(descricaoHistorico) ? $"({codigoHistorico}, {descricaoHistorico})" : complementoHistorico; 

        // Se for maior que 500, fazer um substring de x até 500
        if (historico.Length > 500)
        {
            historico = historico.Substring(0, 500);
        }

        return historico;
    }
    
    /// <summary>
    /// Builds OBS_LF as "field: value" pairs joined by ", " and cut to 500 characters. It lists
    /// NUMEMP and CODFIL, then CODCCU when CCURAT is set, then the configured grouping fields shown
    /// in comments, in GridOrder. Example: NUMEMP 1, CODFIL 2, a non-empty CCURAT and CODCCU 300
    /// give "NUMEMP: 1, CODFIL: 2, CODCCU: 300".
    /// </summary>
    private string GetObs_lf(Dictionary<string, string> dict) {
        var camposPadrao = new List<string> 
        {
            "NUMEMP",
            "CODFIL"
        };

        if (dict.ContainsKey("CCURAT") && !string.IsNullOrEmpty(dict["CCURAT"]))
        {
            // In this case OBRA_LF carries CCURAT, so CODCCU is listed here instead.
            camposPadrao.Add("CODCCU");
        }

        // Compared against upper-cased field names, so these are excluded in any letter case.
        // Their values already go into DOC_LF and HISTORICO_LF.
        var camposExcluir = new List<string>
        {
            "NUMDOC",
            "HISPAD",
            "CPLHIS"
        };

        var obs_lf_nao_configurado = new List<string>();
        
        var campos = new List<string>();

        campos.AddRange(camposPadrao);

        if (_configAgrupamento != null)
        {
            var campos2 = _configAgrupamento.Where(campo => !camposExcluir.Contains(campo.ToUpper()) && !camposPadrao.Contains(campo.ToUpper())).ToList();
        
            campos.AddRange(campos2);
        }

        foreach (var campo in camposPadrao)
        {
            // Empty or missing values are left out.
            if (dict.ContainsKey(campo) && !string.IsNullOrEmpty(dict[campo]))
            {
                obs_lf_nao_configurado.Add($"{campo}: {dict[campo]}");
            }
        }
        
        if (_configAgrupamento != null)
        {
            // Each name is mapped through ObtenhaPorValor. Names it returns null for, and those
            // not marked MostraComentario, are skipped.
            var valoresObs = _configAgrupamento.Where(campo => !camposExcluir.Contains(campo.ToUpper()) && !camposPadrao.Contains(campo.ToUpper()))
                .Select(x => TypeSafeAgrupdoresContabeis.ObtenhaPorValor(x))
                .Where(x => x != null && x.MostraComentario) //Verifica se o campo deve ser mostrado no comentário
                .OrderBy(x => x.GridOrder);
            
            foreach (var agrupador in valoresObs)
            {
                // The value is read under ValorCampo, not under the configured name.
                if (dict.ContainsKey(agrupador.ValorCampo) && !string.IsNullOrEmpty(dict[agrupador.ValorCampo]))
                {
                    obs_lf_nao_configurado.Add($"{agrupador.ValorCampo}: {dict[agrupador.ValorCampo]}");
                }
            }
        }

        var obs_lf = string.Join(", ", obs_lf_nao_configurado);

        // Se for maior que 500, fazer um substring de x até 500
        if (obs_lf.Length > 500)
        {
            obs_lf = obs_lf.Substring(0, 500);
        }

        return obs_lf;
    }

    // Método para obter o valor do campo ACAO_LF
    private string GetAcaoLF(Dictionary<string, string> dict) {
        if (!dict.ContainsKey("DEBCRE"))
        {
            return string.Empty;
        }

        return dict["DEBCRE"] == "C" ? "C" : "D";
    }

    // Método para obter o valor do campo OBRA_LF
    private string GetObraLF (Dictionary<string, string> dict) 
    {
        if (dict.ContainsKey("CCURAT") && !string.IsNullOrEmpty(dict["CCURAT"]))
        {
            return dict["CCURAT"];
        }

        return !dict.ContainsKey("CODCCU") ? string.Empty : dict["CODCCU"];
    }

    /// <summary>
    /// Adds one child element. String values, including null, go in CDATA, and a null numeric type
    /// becomes "0". A null of any other type leaves the element empty, and other values are written
    /// with ToString in the current culture.
    /// </summary>
    private void AddElementBasedOnType(XElement parent, XNamespace ns, string elementName, object value, Type expectedType) {
        var element = new XElement(ns + elementName);
        if (value == null) {
            if (expectedType == typeof(string)) {
                element.Add(new XCData(""));
            } else if (expectedType == typeof(int) || expectedType == typeof(short) || expectedType == typeof(sbyte) || expectedType == typeof(double) || expectedType == typeof(decimal)) {
                element.Add("0");
            }
        } else {
            if (expectedType == typeof(string)) {
                element.Add(new XCData(value.ToString()));
            } else {
                element.Add(value.ToString());
            }
        }
        parent.Add(element);
    }
}
