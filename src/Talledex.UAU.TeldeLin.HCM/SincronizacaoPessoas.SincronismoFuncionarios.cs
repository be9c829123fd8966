/*
 * Pulls pending employee changes for one company from the Senior HCM webservice, table by table:
 * R034FUN and R034CPL always, and R034CON and R034PIX only for companies flagged in EmpresasHist.
 * DistribuirPendFunc sorts those changes into two dictionaries keyed by ChaveFuncHCM, one for data
 * updates and one for inactivations. Before sorting, the method loads the company's existing HCM
 * links and caches the people found by the CPFs in the pending items. Entries that still lack
 * contact or PIX fields are filled by direct table queries, and then the update step runs before
 * the inactivation step. Only after both steps finish are the collected pending ids confirmed back
 * to the webservice; any exception skips confirmation and is only logged.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
        /// <summary>
        /// Executa a sincronização dos funcionários. Busca nas tabelas R034[FUN; CPL; PIX; CON] do senior os funcionários que tiveram alguma alteração 
        /// e, com base nas alterações retornadas, atualiza os campos correspondentes nas classes com informações de funcionários no UAU e grava na base de dados.
        /// Também identifica os que foram desativados e marca no UAU com Inativo, além disso identificar os que tiveram troca de códigos e cpfs no senior e
        /// atualiza-los no UAU para que seja efetuado os devidos vínculos após, efetua a confirmação da pendência no senior.
        /// </summary>
        /// <param name="empresaHCM_iefh">Empresa a ser sincronizada.</param>
        private void ExecuteSincronismoFunc(int empresaHCM_iefh)
        {
            try
            {
                //Passo #1
                var PendenciasPassoSincronizacao = new Dictionary<ChaveFuncHCM, integracoesConsultarPendenciasOutOcorrencia>();

                //Passo #2
                var PendenciasPassoInativacao = new Dictionary<ChaveFuncHCM, string>();

                //Passo #3
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var vinculoHCMService = unitOfWork.NewService<IPessoasVinculoHCMService>();
                    // Stored in member state instead of a local, so the company's link list
                    // outlives the unit of work that loaded it and is replaced on each call.
                    PessoasVinculoHCMs = vinculoHCMService.ObtenhaListaVinculosEmp(empresaHCM_iefh);
                }

                //Passo #4
                var PendenciasR034Func = Webservice.ConsultarPendencias("R034FUN", $@"NUMEMP = {empresaHCM_iefh}",
                                                                                  (x, y, z) => AddLog(x, y, z))?.ocorrencia;
                // When there are pending items, the CPF cache is filled before any of them are
                // distributed.
                if (PendenciasR034Func != null)
                {
                    // Pads each NUMCPF value with leading zeros to 11 digits, so "1234567890"
                    // becomes "01234567890"; a value longer than 11 characters makes Substring
                    // throw, which ends in the catch block without confirming anything.
                    var cpfs = PendenciasR034Func.SelectMany(x => x.campo).Where(x => x.nome == "NUMCPF").Select(x => "00000000000".Substring(0, 11 - x.valor.Length) + x.valor);
                    // This method appends to CacheCpfCodigo and does not clear it.
                    using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        IPessoaService pessoaService = unitOfWork.NewService<IPessoaService>();
                        //Sincronizar os CPFs da empresa, isso resolve muito problema nesta
                        //rotina de integração. Dentre eles, a primeira pendência que iríamos atender
                        //era a inativação do CPF, problema de buscar o código do colaborador por CPF, 
                        //gerado devido ao colaborarador estar envioado 2 estados diferentes em null no CPF.
                        //Não usamos os vínculos pois no momento de inativar, o mesmo pode estar inconsistente.
                        CacheCpfCodigo.AddRange(pessoaService.ObtenhaPorCpfIn(cpfs).Select(x => (
                                            x.Cpf_pes,
                                            x.Cod_pes,
                                            x.AtInat_pes,
                                            x.IntExt_pes
                                        )));
                    }
                    // Adds the raw number of R034FUN items received to the company's totals,
                    // before any filtering.
                    AdicioneTotalizador(empresaHCM_iefh, PendenciasR034Func.Count());
                    // R034FUN is distributed first, so the CPL, CON and PIX items are merged after
                    // it.
                    DistribuirPendFunc(PendenciasPassoSincronizacao, PendenciasPassoInativacao, PendenciasR034Func);
                }
                else
                {
                    // Replaced with an empty array so the final Union over all four tables never
                    // sees null.
                    PendenciasR034Func = new integracoesConsultarPendenciasOutOcorrencia[] { };
                }

                //Passo #5
                var PendenciasR034Cpl = Webservice.ConsultarPendencias("R034CPL", $@"NUMEMP = {empresaHCM_iefh}",
                                                                                  (x, y, z) => AddLog(x, y, z))?.ocorrencia;
                if (PendenciasR034Cpl != null)
                {
                    // Iterates a copy made by ToList, so the array variable can be replaced inside
                    // the loop.
                    foreach (var resultado in PendenciasR034Cpl.ToList())
                    {
                        // A single occurrence with no fields discards the whole R034CPL batch,
                        // including items already renamed, so the totals count zero and none of
                        // them are distributed or confirmed.
                        if (resultado.campo.Count == 0)
                        {
                            PendenciasR034Cpl = new integracoesConsultarPendenciasOutOcorrencia[] { };
                            break;
                        }
                        else
                        {
                            // Find returns only the first ESTCIV field, and its name is changed to
                            // EstadoCertidao in place before distribution.
                            var campo = resultado.campo.Find(x => x.nome == "ESTCIV");
                            if (campo != null)
                            {
                                campo.nome = "EstadoCertidao";
                            }
                        }
                    }
                    AdicioneTotalizador(empresaHCM_iefh, PendenciasR034Cpl.Count());
                    DistribuirPendFunc(PendenciasPassoSincronizacao, PendenciasPassoInativacao, PendenciasR034Cpl);
                }
                else
                {
                    PendenciasR034Cpl = new integracoesConsultarPendenciasOutOcorrencia[] { };
                }

                // Both start empty, so the final Union and count still work when the company is
                // not flagged in EmpresasHist.
                var PendenciasR034Con = new integracoesConsultarPendenciasOutOcorrencia[] { };
                //Consulta para Pendências com Pix
                var PendenciasR034Pix = new integracoesConsultarPendenciasOutOcorrencia[] { };
                // The key test guards the indexer, which would throw KeyNotFoundException for a
                // company missing from EmpresasHist.
                if (EmpresasHist.ContainsKey(empresaHCM_iefh) && EmpresasHist[empresaHCM_iefh])
                {
                    if (PendenciasPassoSincronizacao.Any())
                    {
                        foreach (var funcionario in PendenciasPassoSincronizacao.Values)
                        {
                            // Removes from the entries already collected every field that
                            // CampoTabelaTrataLista matches to R034CON or R034PIX, so those values
                            // come only from the R034CON and R034PIX pendings or from the table
                            // queries below.
                            funcionario.campo.RemoveAll(y => CampoTabelaTrataLista("R034CON", y.nome, exactKey: true)
                                                          || CampoTabelaTrataLista("R034PIX", y.nome, exactKey: true));
                        }
                    }
                    PendenciasR034Con = Webservice.ConsultarPendencias("R034CON", $@"NUMEMP = {empresaHCM_iefh}",
                                                                                  (x, y, z) => AddLog(x, y, z))?.ocorrencia;
                    if (PendenciasR034Con != null)
                    {
                        AdicioneTotalizador(empresaHCM_iefh, PendenciasR034Con.Count());
                        // Same null handling as the other tables; the extra true argument is
                        // passed only for R034CON and R034PIX.
                        DistribuirPendFunc(PendenciasPassoSincronizacao, PendenciasPassoInativacao, PendenciasR034Con, true);
                    }
                    else
                    {
                        PendenciasR034Con = new integracoesConsultarPendenciasOutOcorrencia[] { };
                    }
                    PendenciasR034Pix = Webservice.ConsultarPendencias("R034PIX", $@"NUMEMP = {empresaHCM_iefh}",
                                                                                  (x, y, z) => AddLog(x, y, z))?.ocorrencia;
                    if (PendenciasR034Pix != null)
                    {
                        AdicioneTotalizador(empresaHCM_iefh, PendenciasR034Pix.Count());
                        DistribuirPendFunc(PendenciasPassoSincronizacao, PendenciasPassoInativacao, PendenciasR034Pix, true);
                    }
                    else
                    {
                        PendenciasR034Pix = new integracoesConsultarPendenciasOutOcorrencia[] { };
                    }

                    // Picks entries that carry NOMFUN but no field starting with CODAGE; the Where
                    // below repeats the same predicate, and each match becomes one R034CON query
                    // filtered by its NUMEMP, TIPCOL and NUMCAD key.
                    if (PendenciasPassoSincronizacao.Any(
                        x => x.Value.campo.Any(y => y.nome == "NOMFUN") && !x.Value.campo.Any(y => y.nome.StartsWith("CODAGE"))))
                    {
                        var resultado = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
                        {
                            consulta = PendenciasPassoSincronizacao.Where(
                                    x => x.Value.campo.Any(y => y.nome == "NOMFUN") && !x.Value.campo.Any(y => y.nome.StartsWith("CODAGE"))
                                ).Select(x => new integracoesConsultarTabelasInConsulta()
                                {
                                    tabela = "R034CON",
                                    filtro = new integracoesConsultarTabelasInConsultaFiltro[]
                                    {
                                    new integracoesConsultarTabelasInConsultaFiltro(){campo = "NUMEMP", condicao = "=", valor = x.Key.NumEmp},
                                    new integracoesConsultarTabelasInConsultaFiltro(){campo = "TIPCOL", condicao = "=", valor = x.Key.TipCol},
                                    new integracoesConsultarTabelasInConsultaFiltro(){campo = "NUMCAD", condicao = "=", valor = x.Key.NumCad},
                                    }
                                }).ToArray()
                        }, AddLogInconsistenciaPreenchida);
                        if (resultado != null)
                        {
                            // Results are merged into the same dictionary; a null reply leaves the
                            // entries as they are.
                            InsiraDadosConsultaTabela(PendenciasPassoSincronizacao, resultado, true);
                        }
                    }

                    // Same lookup against R034PIX, for entries with NOMFUN but no field starting
                    // with TPCPIX.
                    if (PendenciasPassoSincronizacao.Any(
                        x => x.Value.campo.Any(y => y.nome == "NOMFUN") && !x.Value.campo.Any(y => y.nome.StartsWith("TPCPIX"))))
                    {
                        var resultado = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
                        {
                            consulta = PendenciasPassoSincronizacao.Where(
                                    x => x.Value.campo.Any(y => y.nome == "NOMFUN") && !x.Value.campo.Any(y => y.nome.StartsWith("TPCPIX"))
                                ).Select(x => new integracoesConsultarTabelasInConsulta()
                                {
                                    tabela = "R034PIX",
                                    filtro = new integracoesConsultarTabelasInConsultaFiltro[]
                                    {
                                        new integracoesConsultarTabelasInConsultaFiltro(){campo = "NUMEMP", condicao = "=", valor = x.Key.NumEmp},
                                        new integracoesConsultarTabelasInConsultaFiltro(){campo = "TIPCOL", condicao = "=", valor = x.Key.TipCol},
                                        new integracoesConsultarTabelasInConsultaFiltro(){campo = "NUMCAD", condicao = "=", valor = x.Key.NumCad},
                                    }
                                }).ToArray()
                        }, AddLogInconsistenciaPreenchida);
                        if (resultado != null)
                        {
                            InsiraDadosConsultaTabela(PendenciasPassoSincronizacao, resultado, true);
                        }
                    }
                }

                AddLog("Atualizando os funcionários no cadastro de pessoas.");

                // Updates run before inactivations, and both work only on what the dictionaries
                // hold at this point.
                ExecutePassoSincronizacaoFunc(PendenciasPassoSincronizacao);

                ExecutePassoInativacaoFunc(PendenciasPassoInativacao);

                AddLog($"Confirmando pendências processadas.");

                //Confirmação das pendências
                var pendenciasIds = PendenciasPassoSincronizacao.Values.SelectMany(x => x.id.Split(','))
                                    .Union(PendenciasPassoInativacao.Values.SelectMany(x => x.Split(',')));

                // Ids are split on commas because one entry can hold several joined ids, and Union
                // drops duplicates; the query is lazy and is evaluated again by each Count and by
                // the confirmation below.
                AdicioneContador(empresaHCM_iefh, true, pendenciasIds.Count());
                // The second counter is the total occurrences received minus the distinct ids to
                // confirm; for example, 5 FUN and 3 CPL occurrences with 6 ids to confirm give 2.
                AdicioneContador(empresaHCM_iefh, false, PendenciasR034Func.Union(PendenciasR034Cpl)
                                                                           .Union(PendenciasR034Con.Union(PendenciasR034Pix))
                                                                           .Count() - pendenciasIds.Count());

                // Every collected id is sent with status "C", and erroLog is passed by reference
                // so the call can write to it.
                Webservice.ConfirmarPendencias(pendenciasIds.Select(x => new integracoesConfirmarPendenciasInPendencia()
                {
                    id = x,
                    status = "C",
                }).ToArray(), ref erroLog);
            }
            catch (Exception ex)
            {
                // Any failure is logged with its stack trace and swallowed, and no pending item is
                // confirmed. The source printed on the inner exception line belongs to the
                // inner exception.
                var msgErro = $"Não foi possível processar as informações do sincronismo de Funcionarios";
                // The stack trace goes first, followed by the message and source of the outer
                // exception.
                msgErro += $"\r\n\t{ex.StackTrace}";
                msgErro += $"\r\n\tErro: {ex.Message} - {ex.Source}";
                // Only one level of inner exception is reported.
                if (ex.InnerException != null)
                {
                    msgErro += $"\r\n\tInnerException: {ex.InnerException.Message} - {ex.InnerException.Source}";
                }
                AddLog(msgErro, true);
            }
        }
    }
}
