/*
 * Loads three reference tables from the HCM webservice into in-memory lookups, then synchronises
 * each configured company that is also among the selected ones. R030EMP fills EmpresasHist.
 * R023NAC fills the CODNAC country and nationality maps. R074PAI fills the CODPAI country map. The
 * text returned by all three queries is logged once. Then each company has EmpresaExecucao set and
 * runs ExecuteSincronismoFunc, ExecuteSincronismoDep and ProcEmpresaFinalizado, in that order.
 * ExisteVinculoPessoa separately checks both link tables for a person code.
 */
using Talledex.UAU.TeldeLin.HCM.Extentions;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Talledex.UAU.TeldeLin.HCM
{
    using Senior = Talledex.UAU.TeldeLin.Senior.PendenciasHCM;

    internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
    {
        private bool ApenasEnderecoSelecionado;

        protected override byte TipoSincronismo => 0;

        public SincronizacaoPessoas(IEnumerable<short> empresasSelecionadas) : base(empresasSelecionadas)
        { 
            // The fourth argument starts with "and", so it extends the lookup's condition. The
            // flag is true only when a ConfigGerais row has Configuracao_cfg 'WBloquearPrincipal'
            // and Valor_cfg 'Sim'.
            ApenasEnderecoSelecionado = PossuiItem("ConfigGerais", "Item_cfg", "ConfGeral", "and Configuracao_cfg = 'WBloquearPrincipal' and Valor_cfg = 'Sim'");
        }

        #region Objetos em memória

        List<(string cpf, int codigo, byte atInativo, byte intExterno)> CacheCpfCodigo = new ();

        List<Dal.Interfaces.Entity.IPessoasVinculoHCM> PessoasVinculoHCMs = new ();
        List<Dal.Interfaces.Dto.IDtoPessoasVinculoHCMDep> PessoasVinculoHCMDeps = new ();
        /// <summary>
        /// Keyed by the NUMEMP company number, and true when that company's HISCON field is "S".
        /// </summary>
        Dictionary<int, bool> EmpresasHist = new();

        #endregion

        public override void Sincronizar(string usuario)
        {
            try
            {
                // With no webservice the method returns silently and writes no log.
                if (Webservice is null) return;

                usrAtual = usuario;

                AddLog("Buscando empresas parametrizadas", false, false, true);

                if (ListaEmpresasConfiguradas().Any())
                {
                    AddLog("Preenchendo tabelas auxiliares do sincronismo", false, false, false);

                    // Shared by all three table queries; the callback appends whatever text each
                    // call reports, and it is logged once after the last query.
                    StringBuilder sbRetornoConsultaTabela = new StringBuilder();

                    // The null-conditional makes a null response leave result null, so that table
                    // is skipped rather than failing.
                    var result = this.Webservice.ConsultarTabelas(new Senior.integracoesConsultarTabelasIn { consulta = new Senior.integracoesConsultarTabelasInConsulta[] { new Senior.integracoesConsultarTabelasInConsulta() { tabela = "R030EMP", campos = "NUMEMP,HISCON" } } },
                        x => sbRetornoConsultaTabela.AppendLine(x))?.ocorrencia;

                    if (result != null)
                    {
                        if (result.Any(x => x.resultado != null))
                            foreach (var itemTabela in result.SelectMany(x => x.resultado) ?? new List<Senior.CampoRetorno>())
                            {
                                // A null NUMEMP value becomes key 0. A repeated company number
                                // makes Dictionary.Add throw, and the rethrowing catch aborts the
                                // whole run.
                                EmpresasHist.Add(int.Parse(itemTabela.campo.FirstOrDefault(x => x.nome == "NUMEMP").valor ?? "0"), itemTabela.campo.FirstOrDefault(x => x.nome == "HISCON").valor == "S");
                            }
                    }

                    var resultR023NAC = this.Webservice.ConsultarTabelas(new Senior.integracoesConsultarTabelasIn { consulta = new Senior.integracoesConsultarTabelasInConsulta[] { new Senior.integracoesConsultarTabelasInConsulta() { tabela = "R023NAC", campos = "CODNAC,DESNAC,PAIRFB" } } },
                        x => sbRetornoConsultaTabela.AppendLine(x))?.ocorrencia;

                    if (resultR023NAC != null)
                    {
                        if (resultR023NAC.Any(x => x.resultado != null))
                            foreach (var itemTabela in resultR023NAC.SelectMany(x => x.resultado) ?? new List<Senior.CampoRetorno>())
                            {
                                // SingleOrDefault throws if a row carries PAIRFB more than once; a
                                // missing or empty PAIRFB just skips the row.
                                var pairfb = itemTabela.campo.SingleOrDefault(x => x.nome == "PAIRFB");

                                if (pairfb != null && !string.IsNullOrEmpty(pairfb.valor))
                                {
                                    var pairfbTupla = ObtenhaTuplaNacao(pairfb.valor);

                                    // Only a value that resolves to exactly one tuple is stored;
                                    // zero or several matches leave the nation unmapped.
                                    if (pairfbTupla != null && pairfbTupla.Count() == 1)
                                    {
                                        var pairfbTuplaSingle = pairfbTupla.Single();

                                        // Single throws if a row has no CODNAC field, unlike the
                                        // tolerant PAIRFB lookup.
                                        var codnac = itemTabela.campo.Single(x => x.nome == "CODNAC").valor;

                                        // Both maps share the CODNAC key; Item1 goes to the
                                        // country map and Item2 to the nationality map.
                                        _ListapaisesCodnac.Add(codnac, pairfbTuplaSingle.Item1);
                                        _ListaNacionCodnac.Add(codnac, pairfbTuplaSingle.Item2);
                                    }
                                }
                            }
                    }

                    var resultR074PAI = this.Webservice.ConsultarTabelas(new Senior.integracoesConsultarTabelasIn { consulta = new Senior.integracoesConsultarTabelasInConsulta[] { new Senior.integracoesConsultarTabelasInConsulta() { tabela = "R074PAI", campos = "CODPAI,NOMPAI,PAIDIR" } } },
                        x => sbRetornoConsultaTabela.AppendLine(x))?.ocorrencia;

                    if (resultR074PAI != null)
                    {
                        if (resultR074PAI.Any(x => x.resultado != null))
                            foreach (var itemTabela in resultR074PAI.SelectMany(x => x.resultado) ?? new List<Senior.CampoRetorno>())
                            {
                                var paidir = itemTabela.campo.SingleOrDefault(x => x.nome == "PAIDIR");

                                if (paidir != null && !string.IsNullOrEmpty(paidir.valor))
                                {
                                    var paidirTupla = ObtenhaTuplaNacao(paidir.valor);

                                    if (paidirTupla != null && paidirTupla.Count() == 1)
                                    {
                                        var paidirTuplaSingle = paidirTupla.Single();

                                        var codpai = itemTabela.campo.Single(x => x.nome == "CODPAI").valor;

                                        // Only Item1 of the resolved tuple is kept for R074PAI,
                                        // keyed by CODPAI.
                                        _ListaPaisCodpai.Add(codpai, paidirTuplaSingle.Item1);
                                    }
                                }
                            }
                    }

                    if (sbRetornoConsultaTabela.Length > 0) AddLog(sbRetornoConsultaTabela.ToString(), false, false, false);

                    // Intersects the configured companies with those passed to the constructor;
                    // ToList fixes the sequence before any per-company work runs.
                    foreach (var empresa in ListaEmpresasConfiguradas().Where(x => _EmpresasSelecionadas.Contains((short)x)).ToList())
                    {
                        EmpresaExecucao = (short)empresa;

                        AddLog($"Iniciando sincronismo da empresa HCM de código: {empresa}", false, false, true);

                        // Runs before the dependant pass for the same company;
                        // ProcEmpresaFinalizado follows both.
                        ExecuteSincronismoFunc(empresa);
                        ExecuteSincronismoDep(empresa);

                        ProcEmpresaFinalizado();
                    }
                    // Cleared after the loop so later logging is not tied to the last company
                    // processed.
                    EmpresaExecucao = null;
                }
                else
                {
                    AddLog("Não existem empresas configuradas para integração.", true, false, false);
                }
            }
            catch
            {
                throw;
            }
        }

        public bool ExisteVinculoPessoa(string cod_pes)
        {
            // The || short-circuits, so the dependant table is queried only when the person has no
            // row in PessoasVinculoHCM.
            return PossuiItem("PessoasVinculoHCM", "CodPes_pvh", cod_pes, "") || PossuiItem("PessoasVinculoHCMDep", "CodPes_pvhd", cod_pes, "");
        }
    }
}
