/*
 * Merges table-query results from the HCM into pending employee records, and inactivates UAU
 * persons linked to HCM employees marked for removal. InsiraDadosConsultaTabela matches each
 * returned table occurrence to a ChaveFuncHCM entry by company, type and registration number. For
 * four tables it keeps only the rows with the latest DATALT and appends their fields to that entry
 * with an index suffix. ExecutePassoInativacaoFunc handles each entry of listaDelete in its own
 * unit of work. Afterwards it removes from that dictionary every key that failed or was logged as
 * not found, so the caller is left with only the keys that were handled.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity.BaseInitializeAndFilters;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig;
using Talledex.UAU.TeldeLin.Bll;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.Utils;
using System.Globalization;

namespace Talledex.UAU.TeldeLin.HCM
{
    partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
        /// <summary>
        /// Only occurrences whose tabela is R034PIX, R036PIX, R034CON or R036CPJ add fields; other
        /// tables are read but contribute nothing. The employee key comes from the first result
        /// row, so every row of an occurrence is attributed to that row's employee.
        /// </summary>
        private void InsiraDadosConsultaTabela(Dictionary<ChaveFuncHCM, Senior.PendenciasHCM.integracoesConsultarPendenciasOutOcorrencia> listaInsert, Senior.PendenciasHCM.integracoesConsultarTabelasOut retornoConta, bool v)
        {
            try
            {
                if (retornoConta.ocorrencia.Any())
                {
                    foreach (var item in retornoConta.ocorrencia.ToList())
                    {
                        // Null occurrences and ones with no result rows are skipped, which also
                        // keeps FirstOrDefault below from returning null.
                        if (item == null || item.resultado == null || !item.resultado.Any())
                            continue;
                        List<Senior.PendenciasHCM.CampoRetorno> listaMaiorData = new List<Senior.PendenciasHCM.CampoRetorno>();
                        Senior.PendenciasHCM.integracoesConsultarTabelasOutOcorrenciaResultadoCampo[] itemPchave = item.resultado.FirstOrDefault()?.campo;

                        // Matching compares the three values as strings, so they must be formatted
                        // identically on both sides. If no entry matches, key stays at its default
                        // and the listaInsert[key] access below throws.
                        var key = listaInsert.Keys.FirstOrDefault(x => x.NumEmp == itemPchave.FirstOrDefault(y => y.nome == "NUMEMP").valor && x.TipCol == itemPchave.FirstOrDefault(y => y.nome == "TIPCOL").valor && x.NumCad == itemPchave.FirstOrDefault(y => y.nome == "NUMCAD").valor);
                        int iMaxReg = 0;
                        DateTime? maiorData = null;
                        // Example: DATALT values 01/02, 05/02, 03/02 and 05/02 in that order. The
                        // first row is added with the maximum at 01/02, and the second is added
                        // with the maximum raised to 05/02. The third is skipped as earlier, and
                        // the fourth is added because an equal date is not less.
                        if (item.tabela == "R034PIX" || item.tabela == "R036PIX")
                        {
                            foreach (var resultado in item.resultado)
                            {
                                var dataAtual = DateTime.ParseExact(resultado.campo.First(x => x.nome == "DATALT").valor, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture);
                                if (maiorData.HasValue && dataAtual < maiorData)
                                    continue;
                                listaMaiorData.Add(resultado);
                                maiorData = dataAtual;
                            }
                            // Rows added before the maximum rose are still in the list, so only
                            // those whose DATALT text equals the final maximum are kept; in the
                            // example, the two 05/02 rows remain. ParseExact accepts only
                            // two-digit day and month, so the text comparison lines up with the
                            // formatted maximum.
                            listaMaiorData.RemoveAll(y => y.campo.First(x => x.nome == "DATALT").valor != maiorData.Value.ToString("dd/MM/yyyy"));
                        
                            foreach (var resultado in listaMaiorData.Select(x => x.campo.ToDictionary(y => y.nome, y => y.valor)))
                            {
                                // Each kept row gets its own index. Its fields pass the
                                // CampoTabelaTrataLista filter and are renamed to the substitute
                                // name plus _0, _1 and so on, so several rows of one table don't
                                // collide.
                                listaInsert[key].campo.AddRange(resultado.Where(x => CampoTabelaTrataLista(item.tabela, x.Key, true)).Select(x => new Senior.PendenciasHCM.integracoesConsultarPendenciasOutOcorrenciaCampo { nome = string.Format("{0}_{1}", this.ObtenhaNomeCampoSubstituto(item.tabela, x.Key), iMaxReg), valor = x.Value }));
                                iMaxReg++;
                            }
                        }
                        // The counter and maximum are reset, but listaMaiorData is not. Since an
                        // occurrence has a single tabela, at most one of the two blocks runs for
                        // it.
                        iMaxReg = 0;
                        maiorData = null;
                        if (item.tabela == "R034CON" || item.tabela == "R036CPJ")
                        {
                            foreach (var resultado in item.resultado)
                            {
                                var dataAtual = DateTime.ParseExact(resultado.campo.First(x => x.nome == "DATALT").valor, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture);
                                if (maiorData.HasValue && dataAtual < maiorData)
                                    continue;
                                listaMaiorData.Add(resultado);
                                maiorData = dataAtual;
                            }
                            listaMaiorData.RemoveAll(y => y.campo.First(x => x.nome == "DATALT").valor != maiorData.Value.ToString("dd/MM/yyyy"));
                        
                            foreach (var resultado in listaMaiorData.Select(x => x.campo.ToDictionary(y => y.nome, y => y.valor)))
                            {
                                listaInsert[key].campo.AddRange(resultado.Where(x => CampoTabelaTrataLista(item.tabela, x.Key, true)).Select(x => new Senior.PendenciasHCM.integracoesConsultarPendenciasOutOcorrenciaCampo { nome = string.Format("{0}_{1}", this.ObtenhaNomeCampoSubstituto(item.tabela, x.Key), iMaxReg), valor = x.Value }));
                                iMaxReg++;
                            }
                        }

                    }
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Keys that fail, or whose person can't be inactivated, are collected in inativados and
        /// removed from listaDelete after the loop, because removing while enumerating the
        /// dictionary would throw.
        /// </summary>
        private void ExecutePassoInativacaoFunc(Dictionary<ChaveFuncHCM, string> listaDelete)
        {
            List<ChaveFuncHCM> inativados = new List<ChaveFuncHCM>();
            foreach (var item in listaDelete)
            {
                // A separate unit of work per entry means a failure aborts only that entry's
                // changes.
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    try
                    {   
                        IPessoasVinculoHCMService vinculoHCMService = unitOfWork.NewService<IPessoasVinculoHCMService>();
                        List<IPessoasVinculoHCM> correspondencias = vinculoHCMService.ObtenhaCorrespondencias(item.Key.NumEmp, item.Key.TipCol, item.Key.NumCad);

                        unitOfWork.Begin();
                        // Links are deleted and committed both when no correspondence matches the
                        // parsed key and when Inative succeeds. Only a matching link whose Inative
                        // returns false is logged and skipped without commit.
                        if (
                            correspondencias.Exists(x => x.EmpresaHCM_pvh == int.Parse(item.Key.NumEmp) && x.TipoHCM_pvh == int.Parse(item.Key.TipCol) && x.NumCadHCM_pvh == int.Parse(item.Key.NumCad)) &&
                            !unitOfWork.NewService<IPessoaService>().Inative(correspondencias.First(x => x.EmpresaHCM_pvh == int.Parse(item.Key.NumEmp) && x.TipoHCM_pvh == int.Parse(item.Key.TipCol) && x.NumCadHCM_pvh == int.Parse(item.Key.NumCad)).CodPes_pvh)
                           )
                        {
                            this.AddLog(string.Format("Pessoa vinculada com o registro Empresa = {0}, Tipo = {1}, Código = {2} no hcm não foi encontrada no UAU", item.Key.NumEmp, GetDescricaoTipoPessoa(item.Key.TipCol), item.Key.NumCad), true, false, false);
                            inativados.Add(item.Key);
                            continue;
                        }

                        vinculoHCMService.DeleteListaVinculoPessoas(item.Key.NumEmp, item.Key.TipCol, item.Key.NumCad);

                        unitOfWork.Commit();
                    }
                    catch (Exception exc)
                    {
                        // Any exception ends here, including a FormatException from int.Parse on a
                        // non-numeric key part. The changes are aborted, a message with the source
                        // and inner message is logged, and the key is marked for removal.
                        unitOfWork.Abort();
                        string msgErro = string.Format("Não foi possível processar as informações da inativação de empresa = {0}, tipo = {1}, código = {2}", item.Key.NumEmp, GetDescricaoTipoPessoa(item.Key.TipCol), item.Key.NumCad);
                        msgErro += "\r\n\tErro: " + exc.Message + " - " + exc.Source;
                        if (exc.InnerException != null)
                            msgErro += "\r\n\tInnerException: " + exc.InnerException.Message; 
                        this.AddLog(msgErro, true, false, false);
                        inativados.Add(item.Key);
                        continue;
                    }
                }
            }
            foreach (var item in inativados)
                listaDelete.Remove(item);

        }
    }
}
