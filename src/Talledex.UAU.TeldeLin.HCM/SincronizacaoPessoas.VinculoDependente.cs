/*
 * Works out which UAU person a dependent pending in the HCM belongs to, and adds fields to the
 * pending occurrence along the way. It first finds the titular's link record, then looks for an
 * existing dependent link. Failing that, it fetches the dependent's person data from the HCM web
 * service and matches an active external UAU person by zero-padded CPF, recording a new dependent
 * link. When there is no match, it fetches the complement data so a new person can be registered.
 * Each read runs in its own unit of work, only the link insert runs inside Begin/Commit, and
 * rejected cases throw ArgumentException with a Portuguese message.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Imports;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using Talledex.UAU.TeldeLin.Liberador;
using Talledex.UAU.TeldeLin.Property;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.TeldeLin.HCM
{
    /// <summary>
    /// Realiza a sincroniza??o de pessoas.
    /// </summary>
    internal partial class SincronizacaoPessoas
        : SincronizadorHCM, ISincronizacaoPessoas
    {
        /// <summary>
        /// Returns true on every path that does not throw. regExistente is true when the dependent
        /// already maps to a UAU person and false when one still has to be created. In both cases
        /// pendenciaFun.campo is extended in place, either with Cod_pes and CodFunc_Dep or with
        /// fields merged from the HCM queries.
        /// </summary>
        private bool GerenciarTabVinculoDep(integracoesConsultarPendenciasOutOcorrencia pendenciaFun, ChaveDepHCM chave, out bool regExistente)
        {
            // depCampos supplies the HCM table and field names used by the queries, filters and
            // lookups below.
            var depCampos = new PessoaDepHcmInfo(true);

            int numVinculo = default(int);
            int codPessoaTitular = default(int);
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var pendenciasFun = unitOfWork.NewService<IPessoasVinculoHCMService>().ObtenhaListaPessoasVinculo(chave.NumEmp, chave.TipCol, chave.NumCad);

                // With no titular link the dependent cannot be attached and the method throws. If
                // there is more than one link, Single throws InvalidOperationException instead.
                if (pendenciasFun.Any())
                {
                    numVinculo = pendenciasFun.Single().Num_pvh;
                    codPessoaTitular = pendenciasFun.Single().CodPes_pvh;
                }
                else
                {
                    throw new ArgumentException($"Não foi possível sincronizar dependente pois não foi encontrado o titular correspondente ao registro (Empresa = {chave.NumEmp}, tipo colaborador = {GetDescricaoTipoPessoa(chave.TipCol)}, código = {chave.NumCad})");
                }
            }

            IList<IPessoasVinculoHCMDep> pendenciasDep;
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                pendenciasDep = unitOfWork.NewService<IPessoasVinculoHCMDepService>().ObtenhaListaPessoasVinculoDep(numVinculo, chave.NumDep);
            }

            // Exactly one dependent link means the dependent is already synchronized, so the
            // titular's and the dependent's UAU person codes are appended and no web service call
            // is made. Zero links, or more than one, fall through to the CPF matching.
            if (pendenciasDep.Count == 1)
            {
                pendenciaFun.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo { nome = "CodFunc_Dep", valor = codPessoaTitular.ToString() });
                pendenciaFun.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo { nome = "Cod_pes", valor = pendenciasDep.Single().CodPes_pvhd.ToString() });
                regExistente = true;
                return true;
            }

            // The HCM person table is queried only when the occurrence has no CPF field. It is
            // filtered by company, collaborator type, registration and dependent number, and any
            // inconsistencies the service reports are logged through
            // AddLogInconsistenciaPreenchida.
            if (!pendenciaFun.campo.Exists(y => y.nome == depCampos.Cpf))
            {
                var pensaoJudicial = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
                {
                    consulta = new[]
                    {
                        new integracoesConsultarTabelasInConsulta
                        {
                            tabela = depCampos.GetTabelaPessoa(),
                            filtro = new[]
                            {
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.CodEmpresa, condicao = "=", valor = chave.NumEmp },
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.TipoColaborador, condicao = "=", valor = chave.TipCol },
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.CodPessoa, condicao = "=", valor = chave.NumCad },
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.CodDependente, condicao = "=", valor = chave.NumDep }
                            }
                        }
                    }
                },
                x => {
                    AddLogInconsistenciaPreenchida(x);
                });

                // A null response or a query with no occurrence stops the sync with a clear message.
                var campoCPF = pensaoJudicial?.ocorrencia?.FirstOrDefault()?.resultado?.ToList();
                if (campoCPF == null)
                {
                    throw new ArgumentException($"Não foi possível sincronizar dependente pois não foram encontrados os dados da pessoa do dependente número {chave.NumDep} no HCM (Empresa = {chave.NumEmp}, tipo colaborador = {GetDescricaoTipoPessoa(chave.TipCol)}, código = {chave.NumCad})");
                }
                // Only fields whose names are not yet in the occurrence are appended, so values
                // that arrived with the pending item win over the queried ones.
                pendenciaFun.campo.AddRange(campoCPF
                .SelectMany(i => i.campo)
                .Where(x => !pendenciaFun.campo.Exists(y => y.nome == x.nome))
                .Select(x => new integracoesConsultarPendenciasOutOcorrenciaCampo { nome = x.nome, valor = x.valor }));
            }

            // Single throws if the CPF field is still absent after the query, or if it appears
            // more than once.
            var cpf = pendenciaFun.campo.Single(y => y.nome == depCampos.Cpf).valor;
            // A CPF of "0" means none was informed in the HCM, so the dependent's name is quoted
            // in the error instead.
            if (cpf == "0")
            {
                throw new ArgumentException($"Não foi possível sincronizar dependente pois CPF não foi informado para a pessoa {pendenciaFun.campo.Single(y => y.nome == depCampos.Nome).valor}, dependente número {chave.NumDep} do registro de empregado no HCM da empresa {chave.NumEmp}, tipo colaborador = {GetDescricaoTipoPessoa(chave.TipCol)}, código = {chave.NumCad} ");
            }

            // Left-pads the CPF to 11 digits. For example, "123456789" has 9 characters, so
            // Substring(0, 2) yields "00" and the result is "00123456789".
            cpf = "00000000000".Substring(0, 11 - cpf.Length) + cpf;

            IEnumerable<IPessoas> pendenciasPessoa;
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                pendenciasPessoa = unitOfWork.NewService<IPessoaService>().ObtenhaPorCpfIn(new[] { cpf });
            }

            // A match by CPF means the person already exists in UAU, and only the link to the
            // titular is missing.
            if (pendenciasPessoa != null && pendenciasPessoa.Any())
            {
                // Two or more records with AtInat_pes equal to 0 for the same CPF are rejected as
                // duplicates rather than picking one.
                if (pendenciasPessoa.Count(x => x.AtInat_pes == 0) >= 2)
                {
                    throw new ArgumentException($"Não foi possível sincronizar dependente pois existe registro duplicado para o CPF {cpf})");
                }
                else
                {
                    // Only a person that is not inactive and is external may be linked as a
                    // dependent. SingleOrDefault also throws if more than one such person is
                    // found.
                    var dependente = pendenciasPessoa.SingleOrDefault(p => p.AtInat_pes != EAtivoInativo.Inativo && p.IntExt_pes == EInternoExterno.Externo);
                    if (dependente == null)
                    {
                        regExistente = true;
                        throw new ArgumentException($"Não foi possível sincronizar o dependente de CPF {cpf} pois o mesmo se encontra com o Status \"Inativo\" ou com o tipo \"Interno\" no cadastro de pessoas do UAU.");
                    }

                    // These are the same two fields the already-linked branch adds, so callers see
                    // the same result either way.
                    pendenciaFun.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo { nome = "Cod_pes", valor = dependente.Cod_pes.ToString() });
                    pendenciaFun.campo.Add(new integracoesConsultarPendenciasOutOcorrenciaCampo { nome = "CodFunc_Dep", valor = codPessoaTitular.ToString() });

                    using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        var pendenciasPessoaVinculoDep = unitOfWork.NewService<IPessoasVinculoHCMDepService>();
                        // The new row ties the person code and the numeric HCM dependent number to
                        // the titular's link number, the same pair the dependent-link lookup above
                        // queries by. int.Parse throws FormatException on a non-numeric NumDep.
                        unitOfWork.Begin();
                        pendenciasPessoaVinculoDep.CadastreVinculoPessoa(new PessoasVinculoHCMDep
                        {
                            CodPes_pvhd = dependente.Cod_pes,
                            CodDepHCM_pvhd = int.Parse(chave.NumDep),
                            NumPvh_pvhd = numVinculo
                        });
                        unitOfWork.Commit();
                    }

                    regExistente = true;
                    return true;
                }
            }

            // No UAU person matched by CPF. The complement table is fetched, unless the street
            // field is already present, so the occurrence carries what is needed to create the
            // person.
            if (!pendenciaFun.campo.Exists(y => y.nome == depCampos.Rua))
            {
                var pensaoJudicial = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
                {
                    consulta = new[]
                    {
                        new integracoesConsultarTabelasInConsulta
                        {
                            tabela = depCampos.GetTabelaComplemento(),
                            filtro = new[]
                            {
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.CodEmpresa, condicao = "=", valor = chave.NumEmp },
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.TipoColaborador, condicao = "=", valor = chave.TipCol },
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.CodPessoa, condicao = "=", valor = chave.NumCad },
                                 new integracoesConsultarTabelasInConsultaFiltro() { campo = depCampos.CodDependente, condicao = "=", valor = chave.NumDep }
                            }
                        }
                    }
                },
                x =>
                {
                    AddLogInconsistenciaPreenchida(x);
                });

                var campoRetorno = pensaoJudicial?.ocorrencia?.FirstOrDefault()?.resultado?.ToList();

                // A null or empty result ends this dependent's sync with the judicial pension
                // message, quoting the CPF found earlier.
                if (campoRetorno == null || !campoRetorno.Any())
                {
                    // A sincroniza??o do dependente tem que ser finalizado caso o titular n?o tenha Pens?o Judicial (sql: 139554)
                    throw new ArgumentException($"Dependente titular do CPF {pendenciaFun.campo.Single(y => y.nome == depCampos.Cpf).valor} não possui registro de Pensão judicial no HCM portanto não será sincronizado");
                }

                pendenciaFun.campo.AddRange(campoRetorno
                .SelectMany(i => i.campo)
                .Where(x => !pendenciaFun.campo.Exists(y => y.nome == x.nome))
                .Select(x => new integracoesConsultarPendenciasOutOcorrenciaCampo { nome = x.nome, valor = x.valor }));
            }
            // Reached only when no UAU person exists for the CPF. The occurrence now holds both
            // the person and complement fields for the caller to create the dependent.
            regExistente = false;
            return true;
        }
    }
}
