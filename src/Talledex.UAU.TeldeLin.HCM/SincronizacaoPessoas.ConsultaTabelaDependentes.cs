/*
 * Merges the most recent dependant records from a table query into pending-occurrence entries.
 * Each returned occurrence is matched to a dictionary entry by employer, collaborator type,
 * registration and dependant code, all read from its first result row. For two pairs of tables,
 * only the rows with the latest DATALT are kept. Their allowed fields are appended to the matched
 * entry under replacement names suffixed with the row's position, so several rows share one flat
 * field list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using System.Globalization;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
        /// <summary>
        /// Only appends fields to entries already in listaInsert and never adds keys, so each
        /// returned dependant must already have its key there.
        /// </summary>
        private void InsiraDadosConsultaTabelaDep(Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia> listaInsert, integracoesConsultarTabelasOut retornoConta, bool v)
        {
            if (retornoConta.ocorrencia.Any())
            {
                foreach (var itemRetorno in retornoConta.ocorrencia.ToList())
                {
                    // Occurrences with no result rows have nothing to merge and are skipped.
                    if (itemRetorno == null) continue;
                    if (itemRetorno.resultado == null) continue;
                    if (!itemRetorno.resultado.Any()) continue;

                    List<CampoRetorno> listTemp = new List<CampoRetorno>();
                    // Key fields come from the first row only, so all rows of an occurrence are
                    // filed under that row's dependant.
                    var itemPchave = itemRetorno.resultado.FirstOrDefault()?.campo;
                    //Busca se tem se tem chave de dependente pra adicionar no mesmo bloco.
                    ChaveDepHCM chave = listaInsert.Keys.FirstOrDefault(x => x.NumEmp == itemPchave.FirstOrDefault(y => y.nome == "NUMEMP").valor
                    && x.TipCol == itemPchave.FirstOrDefault(y => y.nome == "TIPCOL").valor
                    && x.NumCad == itemPchave.FirstOrDefault(y => y.nome == "NUMCAD").valor
                    && x.NumDep == itemPchave.FirstOrDefault(y => y.nome == "CODDEP").valor);


                    //Se for essa tabela deve ser tratada a informação a req que será sinalizado de erro é a mais recente de todas.
                    int indice = 0;
                    // Running maximum of DATALT, null until the first row is read.
                    DateTime? maiorData = null;
                    if (itemRetorno.tabela == "R034PIX" || itemRetorno.tabela == "R036PIX")
                    {
                        // A row is collected when its date is equal to or later than the maximum
                        // so far. Every row with the final maximum is collected, along with some
                        // earlier ones. Example: dates 01/02, 05/02, 03/02, 05/02 collect the
                        // first, second and fourth rows.
                        foreach (CampoRetorno item in itemRetorno.resultado)
                        {
                            // DATALT must be present and in day/month/year form, otherwise First
                            // or ParseExact throws.
                            DateTime dataAlt = DateTime.ParseExact(item.campo.First(x => x.nome == "DATALT").valor, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture);
                            if (maiorData == null || dataAlt >= maiorData)
                            {
                                listTemp.Add(item);
                                maiorData = dataAlt;
                            }
                        }
                        //Remova tudo que for antes dessa mais recente.
                        listTemp.RemoveAll(y => y.campo.First(x => x.nome == "DATALT").valor != maiorData.Value.ToString("dd/MM/yyyy"));
                        //adiciona na lista para ser inserido.
                        var listDicionarios = listTemp.Select(x => x.campo.ToDictionary(y => y.nome, y => y.valor)).ToList();
                        // After the trim, only rows whose DATALT text equals the maximum remain,
                        // which are the second and fourth rows in the example. Each row became a
                        // name-to-value map, where a repeated field name would make ToDictionary
                        // throw.
                        foreach (var itemlist in listDicionarios)
                        {
                            // Copies only fields accepted by CampoTabelaTrataLista, renamed by
                            // ObtenhaNomeCampoSubstituto. The first kept row gives name_0 and the
                            // second name_1. Indexing by chave fails when no entry matched the
                            // occurrence.
                            listaInsert[chave].campo.AddRange(itemlist.Where(x => CampoTabelaTrataLista(itemRetorno.tabela, x.Key, true)).Select(x => new integracoesConsultarPendenciasOutOcorrenciaCampo()
                            {
                                nome = $"{ObtenhaNomeCampoSubstituto(itemRetorno.tabela, x.Key)}_{indice}",
                                valor = x.Value
                            }));
                            // Advances the suffix so each kept row's fields stay distinct.
                            indice++;
                        }
                    }

                    // Resets the counter and maximum so this table pair numbers its rows from
                    // zero.
                    indice = 0;
                    maiorData = null;
                    // Same latest-date selection and copying as above, for R034CON and R036CPJ.
                    if (itemRetorno.tabela == "R034CON" || itemRetorno.tabela == "R036CPJ")
                    {
                        foreach (CampoRetorno item in itemRetorno.resultado)
                        {
                            DateTime dataAlt = DateTime.ParseExact(item.campo.First(x => x.nome == "DATALT").valor, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture);
                            if (maiorData == null || dataAlt >= maiorData)
                            {
                                listTemp.Add(item);
                                maiorData = dataAlt;
                            }
                        }
                        //Remova tudo que for antes dessa mais recente.
                        listTemp.RemoveAll(y => y.campo.First(x => x.nome == "DATALT").valor != maiorData.Value.ToString("dd/MM/yyyy"));
                        //adiciona na lista para ser inserido.
                        var listDicionarios = listTemp.Select(x => x.campo.ToDictionary(y => y.nome, y => y.valor)).ToList();
                        foreach (var itemlist in listDicionarios)
                        {
                            // Appends to the same entry as other occurrences, so one dependant can
                            // gather fields from several tables, each numbered from _0.
                            listaInsert[chave].campo.AddRange(itemlist.Where(x => CampoTabelaTrataLista(itemRetorno.tabela, x.Key, true)).Select(x => new integracoesConsultarPendenciasOutOcorrenciaCampo()
                            {
                                nome = $"{ObtenhaNomeCampoSubstituto(itemRetorno.tabela, x.Key)}_{indice}",
                                valor = x.Value
                            }));
                            indice++;
                        }
                    }
                }
             
            }                                 
        }
    }
}
