using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
        /// <summary>
        /// Distribuir as pendencias de funcionario entre operacoes de insert e update. 
        /// </summary>
        /// <param name="ListaInsert">Recebe a lista ordenada de operacoes que devem ser realizadas no UAU, e precisam ser tratadas no formato Insert (Inclusao)</param>
        /// <param name="ListaDelete">Recebe a lista ordenada de operacoes que devem ser realizadas no UAU, e precisam ser tratadas no formato Delete (Exclusao)</param>
        /// <param name="pendenciasFun">Pendencias de Funcionario retirados da SenioHCM</param>
        /// <param name="trataListaItens">Indica se o processo deverá tratar a lista de itens dos registros de pendências (necessário apenas para HE).</param>
        public void DistribuirPendFunc(Dictionary<ChaveFuncHCM, integracoesConsultarPendenciasOutOcorrencia> ListaInsert, Dictionary<ChaveFuncHCM, string> ListaDelete, integracoesConsultarPendenciasOutOcorrencia[] pendenciasFun, bool trataListaItens = false)
        {
            // An exception stops processing partway through. Entries already added to ListaInsert
            // and ListaDelete stay there.
            try
            {
                foreach (integracoesConsultarPendenciasOutOcorrencia ocorrencia in pendenciasFun)
                {
                    ChaveFuncHCM chave;
                    // Records with no fields are skipped, because the key cannot be built. A
                    // missing NUMEMP, TIPCOL or NUMCAD field makes First throw.
                    if (ocorrencia.campo != null && ocorrencia.campo.Any())
                    {
                        chave = new ChaveFuncHCM()
                        {
                            NumEmp = ocorrencia.campo.First(x => x.nome == "NUMEMP").valor,
                            TipCol = ocorrencia.campo.First(x => x.nome == "TIPCOL").valor,
                            NumCad = ocorrencia.campo.First(x => x.nome == "NUMCAD").valor,
                        };
                        // This is parsed before the switch, so a bad dataHora throws even for
                        // deletes, where d is not used.
                        DateTime d = ConfiguracaoDeParaHcm.ObtenhaDateTimeDaString(ocorrencia.dataHora);

                        switch (ocorrencia.operacao)
                        {
                            case "D":
                                // For tables whose items come as a list, a delete does not remove
                                // the person. It becomes an empty "U" entry, so the remaining
                                // items are rewritten by an update.
                                if (CampoTabelaTrataLista(ocorrencia.tabela, string.Empty, true))
                                {
                                    if (ListaInsert.ContainsKey(chave))
                                    {
                                        // Each id stays recorded in a comma-separated list, so all
                                        // of the pending changes behind this one merged entry can
                                        // be tracked.
                                        ListaInsert[chave].id = ListaInsert[chave].id + "," + ocorrencia.id;
                                        continue;
                                    }
                                    ListaInsert.Add(chave, new integracoesConsultarPendenciasOutOcorrencia()
                                    {
                                        id = ocorrencia.id,
                                        campo = new System.Collections.Generic.List<integracoesConsultarPendenciasOutOcorrenciaCampo>(),
                                        dataHora = ocorrencia.dataHora,
                                        operacao = "U",
                                        tabela = ocorrencia.tabela
                                    });
                                }
                                else
                                {
                                    // Se deletou, não faz nem update nem delete.
                                    if (ListaDelete.Keys.Any(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad))
                                    {
                                        // Uses the key object already stored in the dictionary, so
                                        // the indexer finds the entry even when the new key
                                        // differs from it by reference.
                                        chave = ListaDelete.Keys.First(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad);
                                        ListaDelete[chave] += "," + ocorrencia.id;
                                        continue;
                                    }
                                    // Pra deletar um determinado funcionario podem existir vários registros
                                    // como no caso de férias (que tem vários períodos), por isso o
                                    // concatenamento dos ids.
                                    ListaDelete.Add(chave, ocorrencia.id);
                                }
                                continue;
                            case "I":
                            case "U":
                                // If this person already has a pending insert or update, the new
                                // change is merged into that entry instead of adding a second one.
                                if (ListaInsert.Keys.Any(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad))
                                {
                                    // Takes the stored key object so that RealizeMerge addresses
                                    // the existing dictionary entry.
                                    chave = ListaInsert.Keys.First(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad);
                                    RealizeMerge(ListaInsert, ocorrencia, chave, d, trataListaItens);
                                    continue;
                                    //momento em que se necessita transformar um Insert em Update, pois um registro existe no Senior HCM mas não no Uau
                                    //neste caso faremos de um registro só para obter desempenho
                                }
                                // A first insert or update for this key falls through to the list
                                // handling and is then added to ListaInsert.
                                break;
                            default:
                                continue;
                        }

                        // Turns repeated item fields into numbered fields. For example, with the
                        // non-key fields A,B,A,B the added fields are A'_0,B'_0,A'_1,B'_1, where
                        // A' is the substitute name for A. The original fields are then removed.
                        // This needs at least one non-key field, or First throws.
                        if (trataListaItens && CampoTabelaTrataLista(ocorrencia.tabela, string.Empty, true) && ocorrencia.campo.Any())
                        {
                            int contNomeCampoFixo = -1;
                            List<string> chaveFixa = new List<string> { "NUMEMP", "TIPCOL", "NUMCAD" };
                            // The name of the first non-key field marks the start of each repeated
                            // item group.
                            string nomePrimeiroCampoNaoFixaAnterior = ocorrencia.campo.First(x => !chaveFixa.Any(y => y == x.nome)).nome;

                            //este novo "foreach" e o objeto "Parallel" eliminado pois se utilizado os itens de pendencia não serão inseridos na ordem correta,
                            //e caso um item seja inserido com uma ordem errada ele ficará corrompido, e não conseguiremos tratar pela aplicaçãoRac

                            foreach (integracoesConsultarPendenciasOutOcorrenciaCampo campo in ocorrencia.campo.Where(x => !chaveFixa.Any(y => y == x.nome)).ToList())
                            {
                                // The counter rises each time the first non-key field name comes
                                // around again, so it starts at -1 and the first group gets suffix
                                // 0. A group that does not begin with that name stays on the
                                // previous index.
                                if (nomePrimeiroCampoNaoFixaAnterior == campo.nome)
                                {
                                    contNomeCampoFixo++;
                                }
                                ocorrencia.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo
                                {
                                    nome = $"{ObtenhaNomeCampoSubstituto(ocorrencia.tabela, campo.nome)}_{contNomeCampoFixo}",
                                    valor = campo.valor
                                });
                            }
                            //removemos os itens duplicados
                            ocorrencia.campo.RemoveAll(x => CampoTabelaTrataLista(ocorrencia.tabela, x.nome, true));
                        }

                        // Reached only for an "I"/"U" change with no entry for this key yet.
                        // Dictionary.Add throws if the key is already present, which can only
                        // happen if ChaveFuncHCM equality differs from the field-by-field match
                        // used above.
                        ListaInsert.Add(chave, ocorrencia);

                    }
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Works the same way as DistribuirPendFunc, but for dependents. The key also includes
        /// CODDEP, stored as NumDep.
        /// </summary>
        public void DistribuirPendDep(Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia> ListaInsert, Dictionary<ChaveDepHCM, string> ListaDelete, integracoesConsultarPendenciasOutOcorrencia[] pendenciasFun, bool trataListaItens = false)
        {
            try
            {
                foreach (integracoesConsultarPendenciasOutOcorrencia ocorrencia in pendenciasFun)
                {
                    ChaveDepHCM chave;
                    if (ocorrencia.campo != null && ocorrencia.campo.Any())
                    {
                        chave = new ChaveDepHCM()
                        {
                            NumEmp = ocorrencia.campo.First(x => x.nome == "NUMEMP").valor,
                            TipCol = ocorrencia.campo.First(x => x.nome == "TIPCOL").valor,
                            NumCad = ocorrencia.campo.First(x => x.nome == "NUMCAD").valor,
                            NumDep = ocorrencia.campo.First(x => x.nome == "CODDEP").valor
                        };
                        DateTime d = ConfiguracaoDeParaHcm.ObtenhaDateTimeDaString(ocorrencia.dataHora);

                        switch (ocorrencia.operacao)
                        {
                            case "D":
                                // For list tables, a dependent delete becomes an empty "U" entry,
                                // so the remaining items are rewritten.
                                if (CampoTabelaTrataLista(ocorrencia.tabela, string.Empty, true))
                                {
                                    if (ListaInsert.ContainsKey(chave))
                                    {
                                        ListaInsert[chave].id = ListaInsert[chave].id + "," + ocorrencia.id;
                                        continue;
                                    }
                                    ListaInsert.Add(chave, new integracoesConsultarPendenciasOutOcorrencia()
                                    {
                                        id = ocorrencia.id,
                                        campo = new System.Collections.Generic.List<integracoesConsultarPendenciasOutOcorrenciaCampo>(),
                                        dataHora = ocorrencia.dataHora,
                                        operacao = "U",
                                        tabela = ocorrencia.tabela
                                    });
                                }
                                else
                                {
                                    // Se deletou, não faz nem update nem delete.
                                    if (ListaDelete.Keys.Any(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad && x.NumDep == chave.NumDep))
                                    {
                                        // Uses the stored key object so the indexer finds the
                                        // existing entry.
                                        chave = ListaDelete.Keys.First(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad && x.NumDep == chave.NumDep);
                                        ListaDelete[chave] += "," + ocorrencia.id;
                                        continue;
                                    }
                                    // Pra deletar um determinado funcionario podem existir vários registros
                                    // como no caso de férias (que tem vários períodos), por isso o
                                    // concatenamento dos ids.
                                    ListaDelete.Add(chave, ocorrencia.id);
                                }
                                continue;
                            case "I":
                            case "U":
                                // Merges further insert or update changes for the same dependent
                                // into one entry.
                                if (ListaInsert.Keys.Any(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad && x.NumDep == chave.NumDep))
                                {
                                    chave = ListaInsert.Keys.First(x => x.NumEmp == chave.NumEmp && x.TipCol == chave.TipCol && x.NumCad == chave.NumCad && x.NumDep == chave.NumDep);
                                    RealizeMerge(ListaInsert, ocorrencia, chave, d, trataListaItens);
                                    continue;
                                    //momento em que se necessita transformar um Insert em Update, pois um registro existe no Senior HCM mas não no Uau
                                    //neste caso faremos de um registro só para obter desempenho
                                }
                                break;
                            default:
                                continue;
                        }

                        // Numbers the repeated item fields as in DistribuirPendFunc. At least one
                        // non-key field is required.
                        if (trataListaItens && CampoTabelaTrataLista(ocorrencia.tabela, string.Empty, true) && ocorrencia.campo.Any())
                        {
                            int contNomeCampoFixo = -1;
                            // The key is read from CODDEP, so a CODDEP field is kept out of the
                            // list items here.
                            List<string> chaveFixa = new List<string> { "NUMEMP", "TIPCOL", "NUMCAD", "NUMDEP", "CODDEP" };
                            string nomePrimeiroCampoNaoFixaAnterior = ocorrencia.campo.First(x => !chaveFixa.Any(y => y == x.nome)).nome;

                            //este novo "foreach" e o objeto "Parallel" eliminado pois se utilizado os itens de pendencia não serão inseridos na ordem correta,
                            //e caso um item seja inserido com uma ordem errada ele ficará corrompido, e não conseguiremos tratar pela aplicaçãoRac

                            foreach (integracoesConsultarPendenciasOutOcorrenciaCampo campo in ocorrencia.campo.Where(x => !chaveFixa.Any(y => y == x.nome)).ToList())
                            {
                                if (nomePrimeiroCampoNaoFixaAnterior == campo.nome)
                                {
                                    contNomeCampoFixo++;
                                }
                                ocorrencia.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo
                                {
                                    nome = $"{ObtenhaNomeCampoSubstituto(ocorrencia.tabela, campo.nome)}_{contNomeCampoFixo}",
                                    valor = campo.valor
                                });
                            }
                            //removemos os itens duplicados
                            ocorrencia.campo.RemoveAll(x => CampoTabelaTrataLista(ocorrencia.tabela, x.nome, true));
                        }

                        // Only the first insert or update for this dependent reaches this point.
                        // Later changes for the same dependent are merged above.
                        ListaInsert.Add(chave, ocorrencia);
                    }
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
