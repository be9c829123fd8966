using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Exceptions;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Get;
using Talledex.UAU.TeldeLin.HCM.Helpers;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using HelperIntegracaoHCM;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas
    {


        private void ExecuteSincronismoDep(int empresaHCM_iefh) {

            try {

                // Dictionary para efetuar o sincronismo dos dependentes
                var pendenciaDepDictionary = new Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia>();
                // Dictionary para confirmar dependentes não encontrados no UAU (inativação)
                var pendenciaDepInvalida = new Dictionary<ChaveDepHCM, string>();


                // Consulta todos os dependentes do colaborador no UAU 
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork()) {
                    var serviceDep = uow.NewService<IPessoasVinculoHCMDepService>();
                    // This list is the reference set for detecting lost child occurrences below;
                    // it holds only dependents linked to this company.
                    PessoasVinculoHCMDeps = serviceDep.ObtenhaListaVinculosEmp(empresaHCM_iefh);
                }

                // Consulta pendências do evento 'Alteração para dependente'
                var pendenciasDepAlter = Webservice.ConsultarPendencias(
                    tabela: "R036DEP",
                    filtro: "NUMEMP = " + empresaHCM_iefh
                    , (x, y, z) => { AddLog(x, y, z, false); })?.ocorrencia;

                // A null result means no occurrences. It is swapped for an empty array so the
                // totals and Union at the end never see null.
                if (pendenciasDepAlter != null) {

                    AdicioneTotalizador(
                        empresaHCM_iefh,
                        qtdTotal: pendenciasDepAlter.Count());
                    // R036DEP is distributed first, so the PENJUD filter below sees only
                    // dependent-event fields before the pension occurrences are merged in.
                    DistribuirPendDep(
                        pendenciaDepDictionary,
                        pendenciaDepInvalida,
                        pendenciasDepAlter, false);

                    foreach (var item in pendenciaDepDictionary.Values) {
                        // A dependent is treated as a judicial pension only when PENJUD is present
                        // and not "N". Otherwise all its fields are cleared, but the entry stays
                        // in the dictionary so its ids are still confirmed.
                        var pendJudicial = item.campo.FirstOrDefault(
                            x => x.nome == "PENJUD")?.valor;
                        // Se não é pendência judicial, limpa o campo que é filho
                        // pra não processar
                        if (string.IsNullOrEmpty(pendJudicial) || pendJudicial == "N")
                            item.campo.Clear();
                    }

                } else {
                    pendenciasDepAlter = new integracoesConsultarPendenciasOutOcorrencia[0];
                }




                // Consulta pendências do evento 'Alteração de contas para pagamento judicial'
                var pendenciasPJudAlter = Webservice.ConsultarPendencias(
                    tabela: "R036PJU",
                    filtro: "NUMEMP = " + empresaHCM_iefh
                    , (x, y, z) => { AddLog(x, y, z, false); })?.ocorrencia;

                // Pension occurrences are merged after the PENJUD clearing, so their fields
                // survive even when the dependent record was cleared.
                if (pendenciasPJudAlter != null) {
                    AdicioneTotalizador(
                        empresaHCM_iefh,
                        qtdTotal: pendenciasPJudAlter.Count());

                    // Distribui as pendências de pensões judiciais dos dependentes
                    DistribuirPendDep(
                        pendenciaDepDictionary,
                        pendenciaDepInvalida,
                        pendenciasPJudAlter, false);
                } else {
                    pendenciasPJudAlter = new integracoesConsultarPendenciasOutOcorrencia[0];
                }


                // Inicializa variáveis de pendencias que não tenham origem dos eventos
                // (sincronismo de pendências perdidas e eventos de inclusão de crédito pra conta e PIX)
                var pendenciasAlterCPJudChild = new integracoesConsultarPendenciasOutOcorrencia[0];
                var pendenciasAlterCPixChild = new integracoesConsultarPendenciasOutOcorrencia[0];
                // The key is company, TIPCOL, NUMCAD and CODDEP; the last item keeps the pending
                // id or ids.
                var pendenciasPerdidas = new List<(int empresaHCMiefh, int tipoColHcm, int numCadHcm, int codDepHCM, string idPendeccia)>();                

                // Obtem pendências que não se enquadram nos eventos selecionados pra identificar se possui pendências perdidas e/ou se
                // possui pendências de colaborador sem pessoa no sistema
                if (EmpresasHist.ContainsKey(empresaHCM_iefh) && EmpresasHist[empresaHCM_iefh]) {

                    // Limpa os campos que pertencem às tabelas de contas para pagamento por conta
                    // e de PIX, pois esses dados são tratados pelos eventos próprios
                    if (pendenciaDepDictionary.Any()) {
                        // This runs before the R036CPJ and R036PIX occurrences are distributed, so
                        // it clears only fields that came from R036DEP, R036PJU and earlier
                        // entries. Child data added afterwards is kept.
                        foreach (var pendenciaRegistro in pendenciaDepDictionary.Values) {
                            pendenciaRegistro.campo.RemoveAll(y =>
                                CampoTabelaTrataLista("R036CPJ", y.nome, true) ||
                                CampoTabelaTrataLista("R036PIX", y.nome, true));
                        }
                    }
					
                    // Consulta pendências do evento 'Alteração de contas para pagamento por conta'
                    pendenciasAlterCPJudChild = Webservice.ConsultarPendencias(
                    tabela: "R036CPJ",
                    filtro: "NUMEMP = " + empresaHCM_iefh
                    , (x, y, z) => { AddLog(x, y, z, false); })?.ocorrencia;

                    // Child tables are read only for companies flagged in EmpresasHist; otherwise
                    // both child arrays stay empty and count as zero.
                    if (pendenciasAlterCPJudChild != null) {
                        AdicioneTotalizador(
                            empresaHCM_iefh,
                            qtdTotal: pendenciasAlterCPJudChild.Count());

                        // Salva instâcia em lista para processar o emaparelhamento de colaborador quando não existir
                        var pendenciasAlterCPJudChildList = pendenciasAlterCPJudChild.ToList();

                        // Filtra apenas as pendeências onde pessoas não foram encontradas
                        var pendenciasAlterCPJudChildPendPerdida = pendenciasAlterCPJudChildList.Where(x => {
                            var chave = (int.Parse(x.campo.FirstOrDefault(
                                    y => y.nome == "TIPCOL")?.valor ?? "0"),
                                int.Parse(x.campo.FirstOrDefault(
                                    y => y.nome == "NUMCAD")?.valor ?? "0"),
                                int.Parse(x.campo.FirstOrDefault(
                                    y => y.nome == "CODDEP")?.valor ?? "0"));

                            // A missing TIPCOL, NUMCAD or CODDEP falls back to "0", and a zero
                            // part means the occurrence is never treated as lost. int.Parse throws
                            // on any non-numeric value, which aborts the whole company run into
                            // the catch below.
                            if (chave.Item1 == 0 || chave.Item2 == 0 || chave.Item3 == 0)
                                return false;

                            // An occurrence is lost only when no dependent loaded from the
                            // registry for this company matches all three key parts, for example
                            // TIPCOL 1, NUMCAD 250 and CODDEP 3 with no such dependent loaded.
                            return !PessoasVinculoHCMDeps.Any(
                                z => chave.Item1 == z.Colaborador.TipoHCM_pvh &&
                                     chave.Item2 == z.Colaborador.NumCadHCM_pvh &&
                                     chave.Item3 == z.CodDepHCM_pvhd);
                        });

                        // Retira instância das pendências que não são de dependentes inválidos, os mesmos que não são
                        // Cadastrados no UAU, para que possam ser processados perdidos
                        pendenciasAlterCPJudChild = pendenciasAlterCPJudChildList.Where(x => !pendenciasAlterCPJudChildPendPerdida.Any(y => y.id == x.id)).ToArray();

                        // Chaveia de forma distinta, uma vez que não é possível haver mais de um registro para a chave da tabela por colaborador
                        // e idpendência, que consistem na empresa na listagem
                        pendenciasPerdidas.AddRange(pendenciasAlterCPJudChildPendPerdida.Select(x => (empresaHCM_iefh,
                            int.Parse(x.campo.FirstOrDefault(
                                y => y.nome == "TIPCOL")?.valor ?? "0"),
                            int.Parse(x.campo.FirstOrDefault(
                                y => y.nome == "NUMCAD")?.valor ?? "0"),
                            int.Parse(x.campo.FirstOrDefault(
                                y => y.nome == "CODDEP")?.valor ?? "0"), x.id)).Distinct());

                        // Distribui das pendências de dependentes que não foram vinculadas ao evento corrente
                        DistribuirPendDep(
                            pendenciaDepDictionary,
                            pendenciaDepInvalida,
                            pendenciasAlterCPJudChild, true);

                    } else {
                        pendenciasAlterCPJudChild = new integracoesConsultarPendenciasOutOcorrencia[0];
                    }

                    // Consulta pendências do evento 'Alteração de contas para PIX'
                    pendenciasAlterCPixChild = Webservice.ConsultarPendencias(
                    tabela: "R036PIX",
                    filtro: "NUMEMP = " + empresaHCM_iefh
                    , (x, y, z) => { AddLog(x, y, z, false); })?.ocorrencia;

                    if (pendenciasAlterCPixChild != null) {

                        AdicioneTotalizador(
                            empresaHCM_iefh,
                            qtdTotal: pendenciasAlterCPixChild.Count());

                        // Salva instâcia em lista para processar o emaparelhamento de colaborador quando não existir
                        var pendenciasAlterCPjMix = pendenciasAlterCPixChild.ToList();

                        // Filtra apenas as pendeências onde pessoas não foram encontradas
                        var pendenciasAlterCPJudChildPendPerdida = pendenciasAlterCPjMix.Where(x => {
                            var chave = (int.Parse(x.campo.FirstOrDefault(
                                    y => y.nome == "TIPCOL")?.valor ?? "0"),
                                int.Parse(x.campo.FirstOrDefault(
                                    y => y.nome == "NUMCAD")?.valor ?? "0"),
                                int.Parse(x.campo.FirstOrDefault(
                                    y => y.nome == "CODDEP")?.valor ?? "0"));

                            // Same rule as for R036CPJ: a zero key part keeps the occurrence in
                            // normal distribution instead of the lost list.
                            if (chave.Item1 == 0 || chave.Item2 == 0 || chave.Item3 == 0)
                                return false;

                            // Checked against the dependent list loaded at the start of the
                            // method, so dependents added to the registry during this run are not
                            // seen here.
                            return !PessoasVinculoHCMDeps.Any(
                                z => chave.Item1 == z.Colaborador.TipoHCM_pvh &&
                                     chave.Item2 == z.Colaborador.NumCadHCM_pvh &&
                                     chave.Item3 == z.CodDepHCM_pvhd);
                        });

                        // Retira instância das pendências que não são de dependentes inválidos, os mesmos que não são
                        // Cadastrados no UAU, para que possam ser processados perdidos
                        pendenciasAlterCPixChild = pendenciasAlterCPjMix.Where(x => !pendenciasAlterCPJudChildPendPerdida.Any(y => y.id == x.id)).ToArray();

                        // Chaveia de forma distinta, uma vez que não é possível haver mais de um registro para a chave da tabela por colaborador
                        // e idpendência, que consistem na empresa na listagem
                        pendenciasPerdidas.AddRange(pendenciasAlterCPJudChildPendPerdida.Select(x => (empresaHCM_iefh,
                            int.Parse(x.campo.FirstOrDefault(
                                y => y.nome == "TIPCOL")?.valor ?? "0"),
                            int.Parse(x.campo.FirstOrDefault(
                                y => y.nome == "NUMCAD")?.valor ?? "0"),
                            int.Parse(x.campo.FirstOrDefault(
                                y => y.nome == "CODDEP")?.valor ?? "0"), x.id)).Distinct());


                        
                        // The last argument true marks these as child-table occurrences, unlike
                        // the event tables.
                        DistribuirPendDep(
                            pendenciaDepDictionary,
                            pendenciaDepInvalida,
                            pendenciasAlterCPixChild, true);
                    } else {
                        pendenciasAlterCPixChild = new integracoesConsultarPendenciasOutOcorrencia[0];
                    }

                    // Distribui pendências perdidas, ou seja, com código do evento, porém sem o complemento correspondente.
                    // Agrupa pendências perdidas para ligar ao evento no qual foram perdidas, para isso agrupa códigos de pendência
                    // separando por tipcol, numcad e coddep
                    foreach (var item in pendenciasPerdidas.ToList())
                    {
                        // Se existir mais de uma ocorrência da mesma chave, mantém somente uma
                        if (pendenciasPerdidas.Count(x => x.empresaHCMiefh == item.empresaHCMiefh &&
                                                          x.tipoColHcm == item.tipoColHcm &&
                                                          x.numCadHcm == item.numCadHcm &&
                                                          x.codDepHCM == item.codDepHCM) > 1)
                        {
                            // Every entry sharing the key is removed and then one is added back,
                            // so a key that came from several occurrences ends with a single entry
                            // holding all their ids, comma-joined. The loop runs over a ToList copy
                            // because it changes the list it checks.
                            var idsChave = string.Join(",", pendenciasPerdidas.Where(x => x.empresaHCMiefh == item.empresaHCMiefh &&
                                                              x.tipoColHcm == item.tipoColHcm &&
                                                              x.numCadHcm == item.numCadHcm &&
                                                              x.codDepHCM == item.codDepHCM).Select(x => x.idPendeccia).Distinct());
                            pendenciasPerdidas.RemoveAll(x => x.empresaHCMiefh == item.empresaHCMiefh &&
                                                              x.tipoColHcm == item.tipoColHcm &&
                                                              x.numCadHcm == item.numCadHcm &&
                                                              x.codDepHCM == item.codDepHCM);
                            pendenciasPerdidas.Add((item.empresaHCMiefh, item.tipoColHcm, item.numCadHcm, item.codDepHCM, idsChave));
                        }
                        // Se houver somente uma ocorrência, agrega o id da pendência quando ainda não constar
                        else if (pendenciasPerdidas.Count(x => x.empresaHCMiefh == item.empresaHCMiefh &&
                                                               x.tipoColHcm == item.tipoColHcm &&
                                                               x.numCadHcm == item.numCadHcm && 
                                                               x.codDepHCM == item.codDepHCM) == 1){
                            var tpl = pendenciasPerdidas.First(x => x.empresaHCMiefh == item.empresaHCMiefh &&
                                                                    x.tipoColHcm == item.tipoColHcm &&
                                                                    x.numCadHcm == item.numCadHcm &&
                                                                    x.codDepHCM == item.codDepHCM);
                            // Tuples are value types, so the changed copy tpl is written back
                            // to the list.
                            if (!tpl.idPendeccia.Split(',').Any(x => x == item.idPendeccia))
                            {
                                var idxTpl = pendenciasPerdidas.IndexOf(tpl);
                                tpl.idPendeccia += "," + item.idPendeccia;
                                pendenciasPerdidas[idxTpl] = tpl;
                            } 

                        }
                    }

                    // Processa todos os eventos de pendência perdidos
                    foreach (var (empresaHCMiefh, tipoColHcm, numCadHcm, codDepHCM, idPendeccia) in pendenciasPerdidas)
                    {
                        // Each lost key is fetched again by its key and pending id, then
                        // distributed like an event occurrence with the last argument false, so it
                        // merges into the same dictionary.
                        var pendenciasRnc = ObtemDependenteNaoSincronizado(empresaHCMiefh, tipoColHcm, numCadHcm, codDepHCM, idPendeccia);

                        DistribuirPendDep(
                            pendenciaDepDictionary,
                            pendenciaDepInvalida,
                            pendenciasRnc.ToArray(), false);
                    }


                    // Payment fields are filled from the account table only for entries that have
                    // MODPAG but no CODAGE field yet.
                    if (pendenciaDepDictionary.Any(x => x.Value.campo.Any(y => y.nome == "MODPAG") &&
                                                        !x.Value.campo.Any(y => y.nome.StartsWith("CODAGE"))))
                        ConsultaTabelaContaDependente(pendenciaDepDictionary);


                    // Same rule for PIX: it runs only when some entry has MODPAG but no TPCPIX
                    // field.
                    if (pendenciaDepDictionary.Any(x => x.Value.campo.Any(y => y.nome == "MODPAG") && 
                                                        !x.Value.campo.Any(y => y.nome.StartsWith("TPCPIX"))))
                        ConsultaTabelaPixDependente(pendenciaDepDictionary);
                }

                AddLog("Atualizando os dependentes no cadastro de pessoas.", false, false, false);

                // Executa passo sincroniza dependentes
                ExecutePassoSincronizacaoDep(pendenciaDepDictionary);

                // Executa passo inativação de dependentes
                ExecutePassoInativacaoDep(pendenciaDepInvalida);

                // Confirma todas as pendências processadas
                AddLog("Confirmando pendências processadas", false, false, false);

                // An id held in the dictionary can be a comma-joined list, so it is split before
                // confirming; Union also drops ids repeated between the synchronized and
                // inactivated sets.
                var confirmar = (pendenciaDepDictionary.SelectMany(x => x.Value.id.Split(',')))
                    .Union(pendenciaDepInvalida.Values.SelectMany(x => x.Split(',')));


                // Adiciona contador confirmado e não confirmado para que seja possível informar quantos registro não foram
                // confirmados, uma vez que todos serão no momento da confirmação
                AdicioneContador(empresaHCM_iefh, true, confirmar.Count());
                // The unconfirmed count is the total of all four fetched occurrence arrays minus
                // the confirmed ids; occurrences moved into the lost list are absent from the two
                // child arrays, so they only count here if recovery added them to the dictionary.
                // Each null fetch was replaced by an empty array earlier, so Union never receives
                // null.
                AdicioneContador(empresaHCM_iefh, false, pendenciasAlterCPJudChild.Union(pendenciasAlterCPixChild).Union(pendenciasDepAlter).Union(pendenciasPJudAlter).Count() - confirmar.Count());


                // Every id is sent with status "C" in a single call, and only after both
                // synchronization and inactivation have run.
                Webservice.ConfirmarPendencias(
                    confirmar.Select(x => new integracoesConfirmarPendenciasInPendencia
                    {
                        id = x,
                        status = "C"
                    }).ToArray(), ref erroLog);

            } catch (Exception exc) {
                // Any failure skips confirmation for this company, so its pending occurrences stay
                // on the service and are fetched again on the next run.
                string msg = $"Não foi possível processar as informações do sincronismo de Dependentes";
                msg += $"\r\n\t{exc.StackTrace}";
                msg += $"\r\n\tErro: {exc.Message} - {exc.Source}";

                if (exc.InnerException != null)
                    msg += $"\r\n\tInnerException: {exc.InnerException.Message} - {exc.InnerException.Source}";

                AddLog(msg, true, false, false);
            }
        }
    }
}
