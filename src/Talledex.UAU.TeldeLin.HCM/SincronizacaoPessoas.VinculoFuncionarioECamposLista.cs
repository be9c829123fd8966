/*
 * Resolves which UAU person an HCM employee pending record maps to, and fills in the pending
 * record's field list with data the web service returns for that employee. GerenciarTabVinculo
 * first looks for a stored employee-to-person link in the in-memory PessoasVinculoHCMs list and
 * then in the database. If there is no single link, it falls back to matching by CPF against
 * CacheCpfCodigo or the Pessoas table, saving any new link to both the database and the in-memory
 * list. CampoTabelaTrataLista and ObtenhaNomeCampoSubstituto are overrides that tell shared
 * base-class code which bank-account and PIX fields to handle as lists, and under what suffixed
 * names.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM
{
    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas 
    {

        /// <summary>
        /// Faz a manutenção da tabela R034CPL 
        /// </summary>
        /// <param name="pendenciaFun">instancia de IntegracoesConsultarPendenciasOutOcorrencia</param>
        /// <param name="chave">Dados da Chave do funcionário HCM</param>
        /// <param name="regExistente">true se o registro na tabela já existe, caso contrário false para novo registro</param>
        /// <returns>true se a operação foi concluída ou </returns>
        private bool GerenciarTabVinculo(integracoesConsultarPendenciasOutOcorrencia pendenciaFun, ChaveFuncHCM chave, out bool regExistente)
        {
       
            // Provides the HCM field names (CPF, name, company, collaborator type, person code)
            // and the person table name used in the queries and lookups below.
            var pessCampos = new DicionarioDePara.PessoaFuncHcmInfo(true);
           
            IEnumerable<IPessoasVinculoHCM> tabVinculo;
           
            //evita IO desnecessáriao otimizando o desnpenho
            //verifica se existe o registro/valor de chave na tabela de contingência
            if (PessoasVinculoHCMs.Exists(x => x.EmpresaHCM_pvh.ToString() == chave.NumEmp &&
                        x.TipoHCM_pvh.ToString() == chave.TipCol && x.NumCadHCM_pvh.ToString()== chave.NumCad))
            {
                // Where is lazy, so the Count and Single calls below each re-run this filter over
                // the cached list.
                tabVinculo = PessoasVinculoHCMs.Where(x => x.EmpresaHCM_pvh.ToString() == chave.NumEmp &&
                        x.TipoHCM_pvh.ToString() == chave.TipCol && x.NumCadHCM_pvh.ToString() == chave.NumCad);
            }
            else //não tem na tabela de contingência
            {
                //faz um select na na tabela no banco de dados
                using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // Reached only when the in-memory list has no entry, so each call that misses
                    // the cache costs one database query.
                    tabVinculo = unit.NewService<IPessoasVinculoHCMService>().ObtenhaListaPessoasVinculo(chave.NumEmp, chave.TipCol, chave.NumCad);
                }
            }

           //Nota é obrigatório se tiver 2 ou mais registro da query acima é necessário tomar ações em SQL 
            
            //dados contigenciais encontrados coloca os dados na pendências e encerra
            if (tabVinculo.Count() == 1)
            {
              
                // Cod_pes is only added if absent, so running this method again on the same
                // pending record does not duplicate the field.
                if (!pendenciaFun.campo.Exists(x => x.nome == "Cod_pes"))
                {
                    pendenciaFun.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo() { nome = "Cod_pes", valor = tabVinculo.Single().CodPes_pvh.ToString() });
                }

                // On every path that returns, the method returns true; failures are reported by
                // throwing ArgumentException.
                regExistente = true;
                return true;
            }
            else
            {
                //verifica se o CPF já tem no pendência aproveitando dados de outra tabela HCM
                if (!pendenciaFun.campo.Exists(x => x.nome == pessCampos.Cpf))
                {
                    // When the pending record has no CPF, the person table is queried by company,
                    // collaborator type and employee code to copy its fields into the record.
                    var parms = new integracoesConsultarTabelasIn
                    {
                        consulta = new integracoesConsultarTabelasInConsulta[]
                        {
                    new integracoesConsultarTabelasInConsulta
                    {
                        tabela = pessCampos.GetTabelaPessoa(),
                        filtro = new integracoesConsultarTabelasInConsultaFiltro[]
                        {
                            new integracoesConsultarTabelasInConsultaFiltro
                            {
                                campo = pessCampos.CodEmpresa,
                                condicao = "=",
                                valor = chave.NumEmp
                            },
                            new integracoesConsultarTabelasInConsultaFiltro
                            {
                                campo = pessCampos.TipoColaborador,
                                condicao = "=",
                                valor = chave.TipCol
                            },
                            new integracoesConsultarTabelasInConsultaFiltro
                            {
                                campo = pessCampos.CodPessoa,
                                condicao = "=",
                                valor = chave.NumCad
                            }
                        }
                    }
                        }
                    };

                    // Any inconsistency the web service reports is passed to
                    // AddLogInconsistenciaPreenchida instead of stopping the sync.
                    var pendFun = this.Webservice.ConsultarTabelas(parms, x =>
                    {
                        AddLogInconsistenciaPreenchida(x);
                    }).ocorrencia;

                    // Only the first occurrence is read. A null or empty result from the web service
                    // becomes an empty list, so nothing is added below.
                    var tabCampoRets = pendFun?.FirstOrDefault()?.resultado?.ToList() ?? new List<CampoRetorno>();
                    // Fields of R034PIX are always excluded, R034CON fields are excluded only when
                    // EmpresasHist is true for this company, and names already present are
                    // skipped. The exact-name match is the default, so only the listed names are
                    // filtered.
                    pendenciaFun.campo.AddRange(tabCampoRets.SelectMany(i => i.campo).
                            Where(x => (!EmpresasHist[int.Parse(chave.NumEmp)] || !CampoTabelaTrataLista("R034CON", x.nome)) && !CampoTabelaTrataLista("R034PIX", x.nome)
                                        && !pendenciaFun.campo.Exists(y => x.nome == y.nome))
                                   .Select(x => new integracoesConsultarPendenciasOutOcorrenciaCampo() { nome = x.nome, valor = x.valor }));
                }

                //se o CPF não estiver na pendênca significa que o CPF é nulo ou zero na origem (no HCM)
                //precisamos verificar se já existe o registro na base do UAU
                //caso não, realizar a inclusão, ou seja o "de para"
                else
                {
                    // This branch runs only when the CPF field exists, so Single finds it, unless
                    // the name appears more than once.
                    string cpf = pendenciaFun.campo.Single(y => y.nome == pessCampos.Cpf).valor;


                    //erro fatal: não é possível sincronizar sem CPF
                    if (cpf == "0")
                    {
                        // A CPF of "0" is rejected with the person's name, company, described
                        // collaborator type and code, so the failing HCM record can be found.
                        throw new ArgumentException(String.Format("Não foi possível sincronizar pessoa, pois o CPF não foi informado para a pessoa {0}, do registro de empregado no HCM da empresa {1}, tipo colaborador = {2}, código = {3} ", pendenciaFun.campo.Single(y => y.nome == pessCampos.Nome).valor, chave.NumEmp, GetDescricaoTipoPessoa(chave.TipCol), chave.NumCad));

                    }

                    //completa com zeros pois é o padrão de saīda UAU para CPF 
                    cpf = "00000000000".Substring(0, 11 - cpf.Length) + cpf;

                    // The padded form must be used here, because cached and stored CPFs are
                    // compared as 11-character strings.
                    var regCache = CacheCpfCodigo.Where(c => c.cpf == cpf);
                    List<IPessoas> usuarios;
                    if (regCache.Any())
                    {
                        //usa a tabela pessoas em cache
                        usuarios = regCache.Select(x => new Pessoas() { Cpf_pes = x.cpf, Cod_pes = x.codigo, AtInat_pes = x.atInativo, IntExt_pes = x.intExterno }).ToList<IPessoas>();
                    }
                    else
                    {
                        //consulta diretamente no banco caso não tenha em cache (só ocorre se inclusão na mesma execução)
                        using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                        {
                            // The database result is materialized with ToList inside the using
                            // block, before the unit of work is disposed.
                            usuarios = unit.NewService<IPessoaService>()
                                .ObtenhaPorCpfIn(new string[] { cpf })
                                .ToList();
                        }
                    }

                    // If no person has this CPF, no link is created and the method falls through
                    // to the R034CPL lookup with regExistente false.
                    if (usuarios != null && usuarios.Any() )
                    {
                        // With fewer than two persons whose AtInat_pes is 0, the CPF is treated as
                        // unambiguous. Two or more such persons go to the duplicate error below.
                        if (usuarios.Count(x=>x.AtInat_pes == 0) < 2)
                        {

                            // Only a person with AtInat_pes other than 1 and IntExt_pes equal to 2
                            // qualifies. SingleOrDefault throws InvalidOperationException if more
                            // than one person matches.
                            var u = usuarios.SingleOrDefault(p => p.AtInat_pes != 1
                                                                && p.IntExt_pes == 2); 

                            // No qualifying person means the CPF belongs to an inactive or
                            // internal person, and that case is reported as a sync error.
                            if (u == null)
                            {
                                regExistente = true;
                                throw new ArgumentException(String.Format("Não foi possível sincronizar funcionário titular do CPF {0} pois o mesmo se encontra com o Status \"Inativo\" ou com o tipo \"Interno\" no cadastro de pessoas do UAU.", cpf));
                            }
                            
                            // Here Cod_pes is added without checking for an existing entry. That
                            // works because this branch is reached only when no single stored link
                            // exists.
                            pendenciaFun.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo() { nome = "Cod_pes", valor = u.Cod_pes.ToString() });
                           
                            //salva os dados de "de para" no banco de dados
                            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                            {
                                var svPles = unit.NewService<IPessoasVinculoHCMService>();
                                // The link key is parsed from the string key parts, so a key part
                                // that is not numeric makes int.Parse throw before anything is
                                // written.
                                var plHCM = new PessoasVinculoHCM()
                                {
                                    CodPes_pvh = u.Cod_pes,
                                    UsrAlteracao_pvh = usrAtual,
                                    DtAlteracao_pvh = DateTime.Now,
                                    EmpresaHCM_pvh = int.Parse(chave.NumEmp),
                                    TipoHCM_pvh = int.Parse(chave.TipCol),
                                    NumCadHCM_pvh = int.Parse(chave.NumCad)
                                };

                                // The link is inserted in its own transaction. After the commit it
                                // is also added to PessoasVinculoHCMs, so a later call for the
                                // same employee in this run finds it in memory at the first check.
                                unit.Begin();
                                svPles.CadastreVinculoPessoa(plHCM);
                                unit.Commit();

                                //adiciona no cache
                                PessoasVinculoHCMs.Add(plHCM);
                            }

                            regExistente = true;
                            return true;

                        }
                        else if (usuarios.Count() > 1)
                        {
                            // Reached when two or more persons with AtInat_pes 0 share this CPF,
                            // so the error reports a duplicate.
                            throw new ArgumentException(String.Format("Não foi possível sincronizar pessoa pois existe registro duplicado para o CPF {0})", cpf));
                        }
                    }
                }

                //verificar se tem descrição de endereço, tabela R034CPL caso tenha adicionar na pendência
                if (!pendenciaFun.campo.Exists(y => y.nome == "EMAPAR"))
                {

                    var webs = this.Webservice;
                    var parms = new integracoesConsultarTabelasIn
                    {
                        consulta = new integracoesConsultarTabelasInConsulta[]
                        {
                    new integracoesConsultarTabelasInConsulta
                    {
                        // R034CPL is filtered by the same three key fields as the person-table
                        // query above.
                        tabela = "R034CPL",
                        filtro = new integracoesConsultarTabelasInConsultaFiltro[]
                        {
                            new integracoesConsultarTabelasInConsultaFiltro
                            {
                                campo = pessCampos.CodEmpresa,
                                condicao = "=",
                                valor = chave.NumEmp
                            },
                            new integracoesConsultarTabelasInConsultaFiltro
                            {
                                campo = pessCampos.TipoColaborador,
                                condicao = "=",
                                valor = chave.TipCol
                            },
                            new integracoesConsultarTabelasInConsultaFiltro
                            {
                                campo = pessCampos.CodPessoa,
                                condicao = "=",
                                valor = chave.NumCad
                            }
                        }
                    }
                        }
                    };

                    var pendFun = webs.ConsultarTabelas(parms, x =>
                    {
                        AddLogInconsistenciaPreenchida(x);
                    });

                    // Each level of the response may be null or empty. In that case tabCampoRets
                    // stays null and nothing is added.
                    List<CampoRetorno> tabCampoRets = null;
                    if (pendFun?.ocorrencia != null && pendFun.ocorrencia.Any())
                    {
                        var tbOcorrencia = pendFun.ocorrencia.First();
                        if (tbOcorrencia?.resultado != null)
                        {
                            tabCampoRets = tbOcorrencia.resultado.ToList();
                        }
                    }

                    //insere campo da R034CPL em pendência caso ainda não tenha
                    if (tabCampoRets != null && tabCampoRets.Any())
                    {
                       
                            // A result with a null campo array adds nothing, and any field name
                            // already in the pending record keeps its existing value.
                            pendenciaFun.campo.AddRange(tabCampoRets
                            .SelectMany(i => i.campo ?? new integracoesConsultarTabelasOutOcorrenciaResultadoCampo[] { })
                            .Where(x => !pendenciaFun.campo.Exists(y => y.nome == x.nome)).Select(x => new integracoesConsultarPendenciasOutOcorrenciaCampo() { nome = x.nome, valor = x.valor }));

                    }
                }
                // regExistente false tells the caller that no link to a UAU person was found or
                // created on this path, although the pending record may have been enriched.
                regExistente = false;
                return true;

            }
        }

        /// <summary>
        /// Tells whether a table, or a field of that table, belongs to the bank-account and PIX
        /// tables. With an empty field name it only checks the table. Otherwise it matches the
        /// field exactly, or by prefix when exactKey is false; for example "CODBAN_2" in R034CON
        /// matches "CODBAN" only by prefix.
        /// </summary>
        protected override bool CampoTabelaTrataLista(string nomeTabela, string nomeCampo = "", bool exactKey=true)
        {
            List<string> tabelas = new List<string>() { "R034CON", "R034PIX", "R036CPJ", "R036PIX" };

            var tabCampos = new Dictionary<string, List<string>>() {
                    { "R034CON", new List<string>{ "DATALT", "DATALT_CON", "SEQCON", "SEQCON_CON", "CODBAN", "CODAGE", "TIPBAN", "CONBAN", "DIGBAN", "PERCON", "CODOPE", "TPCTBA" } },
                    { "R034PIX", new List<string> { "DATALT", "DATALT_PIX", "SEQCON", "SEQCON_PIX",  "PERCON",  "TPCPIX", "CHVPIX" } },
                    { "R036CPJ", new List<string>{ "DATALT", "DATALT_CON", "SEQCON", "SEQCON_CON", "CODBAN", "CODAGE", "TIPBAN", "CONBAN", "DIGBAN",  "PERCON", "CODOPE", "TPCTBA" } },
                    { "R036PIX", new List<string>{ "DATALT", "DATALT_PIX", "SEQCON", "SEQCON_PIX", "PERCON",  "TPCPIX", "CHVPIX" } }

            };

             // A null or empty table name throws. A table missing from the list just gives false.
             if (string.IsNullOrEmpty(nomeTabela))
                throw new ArgumentException("Nome da tabela não pode ser vazio ou nulo.");

            // Only string.Empty selects the table-only check. A null nomeCampo goes on to the
            // field branch.
            if(nomeCampo == string.Empty)
            {
                return tabelas.Contains(nomeTabela);
            }
            else
            {
                if(tabCampos.ContainsKey(nomeTabela))
                {
                    if (exactKey)
                        return tabCampos[nomeTabela].Contains(nomeCampo);
                    foreach (var k in tabCampos[nomeTabela])
                    {
                        if (nomeCampo.StartsWith(k))
                            return true;
                    }
                }
                // Reached when the table is not in tabCampos or when no prefix matched.
                return false;
            }
        }

        /// <summary>
        /// Gives DATALT, SEQCON and PERCON a table-specific suffix. For example, DATALT in R034CON
        /// or R036CPJ becomes "DATALT_CON", and in R034PIX or R036PIX it becomes "DATALT_PIX".
        /// These suffixed names also appear in the field lists above.
        /// </summary>
        protected override string ObtenhaNomeCampoSubstituto (string nomeTabela, string nomeCampo)
        {
            if ((nomeTabela == "R034CON" || nomeTabela == "R036CPJ"))
            {
                if (nomeCampo == "DATALT" || nomeCampo == "SEQCON" || nomeCampo == "PERCON")
                    return (nomeCampo + "_" +  "CON");
            }
            if ((nomeTabela == "R034PIX" || nomeTabela == "R036PIX"))
            {
                if (nomeCampo == "DATALT" || nomeCampo == "SEQCON" || nomeCampo == "PERCON")
                    return (nomeCampo + "_" + "PIX");
            }

            // Every other table and field combination uses the base class's substitution.
            return base.ObtenhaNomeCampoSubstituto(nomeTabela, nomeCampo);
        }
    }

}
