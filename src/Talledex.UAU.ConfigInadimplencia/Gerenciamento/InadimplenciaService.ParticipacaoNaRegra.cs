/*
 * Narrows a list of overdue instalments to those a delinquency rule covers, using the inclusion
 * and exclusion criteria stored as JSON in the rule's configuration. The single method reads that
 * configuration through a unit of work and deserializes it into a Participa set and a NaoParticipa
 * set. It then applies ten criteria in fixed order: EmpObra, Venda, TipoParcela, Produto,
 * CategProduto, PadraoCobranca, StatusCobranca, Pessoa, CategPessoas and Qualificacao. Each
 * criterion reads the list left by the one before, so criteria combine as an AND, while the
 * entries inside one inclusion set act as alternatives. The result reaches the caller by replacing
 * its list reference through the ref parameter, and on an early exit the caller's list stays as it
 * was passed.
 */
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Newtonsoft.Json;
using System;
using System.Linq;
using System.Collections.Generic;
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : IInadimplenciaService
    {
        /// <summary>
        /// Works by reassignment: each step builds a new list and stores it in the ref parameter,
        /// so the caller's variable ends up pointing at the last list built, and the list object
        /// originally passed is not modified. Within each criterion the inclusion set runs first
        /// and the exclusion set second, so an instalment named in both is dropped. Example:
        /// instalments A (company 1, project X), B (1, Y) and C (2, X); Participa.EmpObra lists
        /// (1,X) and (1,Y) and NaoParticipa.EmpObra lists (1,Y). Inclusion leaves A and B, and
        /// exclusion then leaves A.
        /// </summary>
        private void FiltrarParcelasPelaParticipacaoNaRegra(ref List<IParcelaEmAtrasoDTO> parcelasEmAtraso, IFiltroNegativacaoDTO filtro)
        {
            try
            {
                // With nothing to filter, the database is not touched and the caller keeps its
                // null or empty list.
                if (parcelasEmAtraso == null || parcelasEmAtraso.Count == 0)
                    return;

                // Without a rule there is no Id_rin to look up, so the instalments pass through
                // unfiltered.
                if (filtro == null || filtro.Regra == null)
                    return;

                // The unit of work is only used to read the rule configuration; all filtering
                // below runs in memory on lists materialised with ToList.
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    // Looks up the configuration row for the rule's Id_rin; its JSON_ric value
                    // holds the participation criteria deserialized below.
                    IRegrasInadimplenciaConfig regraConfig = unitOfWork
                        .NewService<IRegrasInadimplenciaService>().ConsultarRegraConfiguracaoInadimplencia(filtro.Regra.Id_rin);

                    // A rule with no stored configuration excludes nothing, so the list is
                    // returned as received.
                    if (regraConfig == null)
                        return;

                    // Participa and NaoParticipa are dereferenced directly below, so the JSON must
                    // contain both objects; a missing one raises NullReferenceException, which the
                    // catch block passes on to the caller.
                    var regraDeParticipacao = JsonConvert.DeserializeObject<RegrasConfigOutputDTO>(value: regraConfig.JSON_ric);

                    // Scratch list shared by every criterion. Each criterion's flag decides
                    // whether the value it holds is copied back into parcelasEmAtraso.
                    var resultParcelasEmAtrasoPorFiltro = new List<IParcelaEmAtrasoDTO>();

                    // Set only when one of the two EmpObra sets has items; sets that are present
                    // but empty leave the list untouched.
                    bool deveConsiderarEmpObraNoFiltro = false;
                    if (regraDeParticipacao.Participa.EmpObra != null || regraDeParticipacao.NaoParticipa.EmpObra != null)
                    {
                        if (regraDeParticipacao.Participa.EmpObra != null && regraDeParticipacao.Participa.EmpObra.Any())
                        {
                            deveConsiderarEmpObraNoFiltro = true;
                            // Inner join on a composite key. Anonymous types compare property by
                            // property, and short.Parse converts codigo_emp so both anonymous keys
                            // have the same shape as Empresa_prc. A codigo_emp outside
                            // -32768..32767 throws OverflowException. If a pair appears twice in
                            // the set, each matching instalment is emitted twice.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join empObrJoin in regraDeParticipacao.Participa.EmpObra
                                                                   on new { Empresa = parcEmAtraso.Empresa_prc, Obra = parcEmAtraso.Obra_Prc }
                                                                           equals new { Empresa = short.Parse(empObrJoin.codigo_emp.ToString()), Obra = empObrJoin.obra_emp }
                                                               select parcEmAtraso)
                                                        .ToList();
                            // Applied at once so that the exclusion step below works on the
                            // included subset rather than on the full list.
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        // Runs on the output of inclusion when both sets have items, or on the
                        // incoming list when only exclusion is configured.
                        if (regraDeParticipacao.NaoParticipa.EmpObra != null && regraDeParticipacao.NaoParticipa.EmpObra.Any())
                        {
                            deveConsiderarEmpObraNoFiltro = true;
                            // A group join followed by Count() == 0 acts as an anti-join: only
                            // instalments with no matching pair survive. Each survivor is emitted
                            // once, however many times a pair repeats in the set.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join empObrJoin in regraDeParticipacao.NaoParticipa.EmpObra
                                                                   on new { Empresa = parcEmAtraso.Empresa_prc, Obra = parcEmAtraso.Obra_Prc }
                                                                           equals new { Empresa = short.Parse(empObrJoin.codigo_emp.ToString()), Obra = empObrJoin.obra_emp }
                                                                       into empObraGroupJoin
                                                               where empObraGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                        .ToList();
                        }
                        // The flag check keeps the scratch list from being copied back when
                        // neither EmpObra set had items. When only inclusion ran, this repeats the
                        // assignment already made.
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarEmpObraNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }


                    }
                    // Same pattern as EmpObra, keyed on company, project and sale number;
                    // Empresa_ven goes through short.Parse with the same overflow and format
                    // limits.
                    bool deveConsiderarVendaNoFiltro = false;
                    if (regraDeParticipacao.Participa.Venda != null || regraDeParticipacao.NaoParticipa.Venda != null)
                    {
                        if (regraDeParticipacao.Participa.Venda != null && regraDeParticipacao.Participa.Venda.Any())
                        {
                            deveConsiderarVendaNoFiltro = true;
                            // Keeps instalments whose (Empresa_prc, Obra_Prc, NumVend_prc) equals
                            // some listed sale, so a sale number alone does not match across
                            // projects. Example: sale 10 of project X does not admit sale 10 of
                            // project Y.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join venda in regraDeParticipacao.Participa.Venda.ToList()
                                                                   on new { Empresa = parcEmAtraso.Empresa_prc, Obra = parcEmAtraso.Obra_Prc, Venda = parcEmAtraso.NumVend_prc }
                                                                           equals new { Empresa = short.Parse(venda.Empresa_ven.ToString()), Obra = venda.Obra_Ven, Venda = venda.Num_Ven }
                                                               select parcEmAtraso)
                                                         .ToList();
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.Venda != null && regraDeParticipacao.NaoParticipa.Venda.Any())
                        {
                            deveConsiderarVendaNoFiltro = true;
                            // Removes instalments whose company, project and sale triple appears
                            // in the exclusion set.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join venda in regraDeParticipacao.NaoParticipa.Venda.ToList()
                                                                   on new { Empresa = parcEmAtraso.Empresa_prc, Obra = parcEmAtraso.Obra_Prc, Venda = parcEmAtraso.NumVend_prc }
                                                                           equals new { Empresa = short.Parse(venda.Empresa_ven.ToString()), Obra = venda.Obra_Ven, Venda = venda.Num_Ven }
                                                                           into vendasGroupJoin
                                                               where vendasGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                         .ToList();
                        }
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarVendaNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
                    }

                    // Instalment type compares Tipo_Prc with Tipo_par directly, without parsing,
                    // so both must hold the same values in the same form.
                    bool deveConsiderarTipoParcelaNoFiltro = false;
                    if (regraDeParticipacao.Participa.TipoParcela != null || regraDeParticipacao.NaoParticipa.TipoParcela != null)
                    {
                        if (regraDeParticipacao.Participa.TipoParcela != null && regraDeParticipacao.Participa.TipoParcela.Any())
                        {
                            deveConsiderarTipoParcelaNoFiltro = true;
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join tipoParcJoin in regraDeParticipacao.Participa.TipoParcela.ToList()
                                                                   on parcEmAtraso.Tipo_Prc
                                                                           equals tipoParcJoin.Tipo_par
                                                               select parcEmAtraso)
                                                         .ToList();
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.TipoParcela != null && regraDeParticipacao.NaoParticipa.TipoParcela.Any())
                        {
                            deveConsiderarTipoParcelaNoFiltro = true;
                            // Drops every instalment whose Tipo_Prc is listed in
                            // NaoParticipa.TipoParcela; inclusion, if it ran, has already narrowed
                            // the list.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join tipoParcJoin in regraDeParticipacao.NaoParticipa.TipoParcela.ToList()
                                                                   on parcEmAtraso.Tipo_Prc
                                                                           equals tipoParcJoin.Tipo_par
                                                                           into tpParcGroupJoin
                                                               where tpParcGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                         .ToList();
                        }
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarTipoParcelaNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
                    }

                    bool deveConsiderarProdutoNoFiltro = false;
                    // Product criteria match Produto_Itv against NumProd_psc as a single key.
                    if (regraDeParticipacao.Participa.Produto != null || regraDeParticipacao.NaoParticipa.Produto != null)
                    {
                        if (regraDeParticipacao.Participa.Produto != null && regraDeParticipacao.Participa.Produto.Any())
                        {
                            deveConsiderarProdutoNoFiltro = true;
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join produtoJoin in regraDeParticipacao.Participa.Produto.ToList()
                                                                   on parcEmAtraso.Produto_Itv
                                                                           equals produtoJoin.NumProd_psc
                                                               select parcEmAtraso)
                                                         .ToList();
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.Produto != null && regraDeParticipacao.NaoParticipa.Produto.Any())
                        {
                            deveConsiderarProdutoNoFiltro = true;
                            // Anti-join: an instalment is kept only if its Produto_Itv matches no
                            // excluded product.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join produtoJoin in regraDeParticipacao.NaoParticipa.Produto.ToList()
                                                                   on parcEmAtraso.Produto_Itv
                                                                           equals produtoJoin.NumProd_psc
                                                                           into prodGroupJoin
                                                               where prodGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                         .ToList();
                        }
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarProdutoNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
                    }

                    bool deveConsiderarCategProdNoFiltro = false;
                    if (regraDeParticipacao.Participa.CategProduto != null || regraDeParticipacao.NaoParticipa.CategProduto != null)
                    {
                        if (regraDeParticipacao.Participa.CategProduto != null && regraDeParticipacao.Participa.CategProduto.Any())
                        {
                            deveConsiderarCategProdNoFiltro = true;
                            // Codigo_cger is parsed with int.Parse before it is compared with
                            // CategProduto. A non-numeric code throws FormatException and a null
                            // code throws ArgumentNullException, and either one ends the whole
                            // filter.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join categProdJoin in regraDeParticipacao.Participa.CategProduto.ToList()
                                                                   on parcEmAtraso.CategProduto
                                                                           equals int.Parse(categProdJoin.Codigo_cger)
                                                               select parcEmAtraso)
                                                         .ToList();
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.CategProduto != null && regraDeParticipacao.NaoParticipa.CategProduto.Any())
                        {
                            deveConsiderarCategProdNoFiltro = true;
                            // Exclusion uses the same parse, so a single bad code in either set
                            // stops the method.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join categProdJoin in regraDeParticipacao.NaoParticipa.CategProduto.ToList()
                                                                   on parcEmAtraso.CategProduto
                                                                           equals int.Parse(categProdJoin.Codigo_cger)
                                                                           into categProdGroupJoin
                                                               where categProdGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                         .ToList();
                        }
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarCategProdNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
                    }

                    bool deveConsiderarPadraoCobrNoFiltro = false;
                    if (regraDeParticipacao.Participa.PadraoCobranca != null || regraDeParticipacao.NaoParticipa.PadraoCobranca != null)
                    {
                        if (regraDeParticipacao.Participa.PadraoCobranca != null && regraDeParticipacao.Participa.PadraoCobranca.Any())
                        {
                            deveConsiderarPadraoCobrNoFiltro = true;
                            // Num is cast to object on both sides, so that property compares with
                            // object.Equals. Boxed values match only when they have the same type
                            // and value; for example, a boxed int 5 does not equal a boxed short
                            // 5. Empresa_pcb goes through short.Parse like the other company
                            // codes.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join padraoCob in regraDeParticipacao.Participa.PadraoCobranca.ToList()
                                                                   on new { Empresa = parcEmAtraso.Empresa_prc, Num = (object)parcEmAtraso.NumPcb_prc }
                                                                           equals new { Empresa = short.Parse(padraoCob.Empresa_pcb.ToString()), Num = (object)padraoCob.Num_pcb }
                                                               select parcEmAtraso)
                                                         .ToList();
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.PadraoCobranca != null && regraDeParticipacao.NaoParticipa.PadraoCobranca.Any())
                        {
                            deveConsiderarPadraoCobrNoFiltro = true;
                            // Excludes instalments whose company and collection-pattern pair is
                            // listed, using the same boxed comparison.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join padraoCob in regraDeParticipacao.NaoParticipa.PadraoCobranca.ToList()
                                                                   on new { Empresa = parcEmAtraso.Empresa_prc, Num = (object)parcEmAtraso.NumPcb_prc }
                                                                           equals new { Empresa = short.Parse(padraoCob.Empresa_pcb.ToString()), Num = (object)padraoCob.Num_pcb }
                                                                           into padraoGroupJoin
                                                               where padraoGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                         .ToList();
                        }
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarPadraoCobrNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
                    }

                    // Status uses no flag: each branch writes parcelasEmAtraso itself, so the
                    // scratch list is never copied back here.
                    if (regraDeParticipacao.Participa.StatusCobranca != null || regraDeParticipacao.NaoParticipa.StatusCobranca != null)
                    {
                        if (regraDeParticipacao.Participa.StatusCobranca != null && regraDeParticipacao.Participa.StatusCobranca.Any())
                        {
                            // A fresh list is needed because the result is a union over the listed
                            // codes rather than a join.
                            resultParcelasEmAtrasoPorFiltro = new List<IParcelaEmAtrasoDTO>();
                            foreach (var status in regraDeParticipacao.Participa.StatusCobranca)
                            {
                                // StatusCobranca_Ven is read as a dash-delimited list of codes,
                                // and matching on "-code-" keeps code 7 from matching inside 17.
                                // Example: with the status text "-3-17-", code 17 matches and code
                                // 7 does not. Contains is called directly on the text, so each
                                // instalment reaching this step needs a non-null status.
                                if (parcelasEmAtraso.Any(p => p.StatusCobranca_Ven.Contains($"-{status.Codigo_stc}-")))
                                {
                                    // The Contains(p) check skips instalments already added for an
                                    // earlier code, so an instalment carrying two listed codes is
                                    // kept once. The check relies on the instalment's Equals.
                                    resultParcelasEmAtrasoPorFiltro.AddRange(parcelasEmAtraso.Where(p => p.StatusCobranca_Ven.Contains($"-{status.Codigo_stc}-") && !resultParcelasEmAtrasoPorFiltro.Contains(p)).ToList());
                                }
                            }
                            // If no listed code matched, this stores an empty list, and every
                            // later criterion sees nothing.
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.StatusCobranca != null && regraDeParticipacao.NaoParticipa.StatusCobranca.Any())
                        {
                            // Each excluded code removes its matches in turn, so the result holds
                            // every instalment that carries none of the listed codes.
                            foreach (var status in regraDeParticipacao.NaoParticipa.StatusCobranca)
                            {
                                if (parcelasEmAtraso.Any(p => p.StatusCobranca_Ven.Contains($"-{status.Codigo_stc}-")))
                                {
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => !p.StatusCobranca_Ven.Contains($"-{status.Codigo_stc}-")).ToList();
                                }
                            }
                         
                        }
                    }


                    bool deveConsiderarPessoaNoFiltro = false;
                    // Person criteria compare Cliente_CVen with cod_pes, so all instalments
                    // sharing a listed code are kept or dropped together.
                    if (regraDeParticipacao.Participa.Pessoa != null || regraDeParticipacao.NaoParticipa.Pessoa != null)
                    {
                        if (regraDeParticipacao.Participa.Pessoa != null && regraDeParticipacao.Participa.Pessoa.Any())
                        {
                            deveConsiderarPessoaNoFiltro = true;
                            // Inner join: a code repeated in the set repeats each of its
                            // instalments in the result.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join pes in regraDeParticipacao.Participa.Pessoa.ToList()
                                                                   on parcEmAtraso.Cliente_CVen
                                                                           equals pes.cod_pes
                                                               select parcEmAtraso)
                                                         .ToList();
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.Pessoa != null && regraDeParticipacao.NaoParticipa.Pessoa.Any())
                        {
                            deveConsiderarPessoaNoFiltro = true;
                            // Anti-join on the same code: instalments whose Cliente_CVen matches
                            // any excluded entry are removed.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join pes in regraDeParticipacao.NaoParticipa.Pessoa.ToList()
                                                                   on parcEmAtraso.Cliente_CVen
                                                                           equals pes.cod_pes
                                                                           into pessoaGroupJoin
                                                               where pessoaGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                         .ToList();
                        }
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarPessoaNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
                    }

                    bool deveConsiderarCategPessoaNoFiltro = false;
                    if (regraDeParticipacao.Participa.CategPessoas != null || regraDeParticipacao.NaoParticipa.CategPessoas != null)
                    {
                        if (regraDeParticipacao.Participa.CategPessoas != null && regraDeParticipacao.Participa.CategPessoas.Any())
                        {
                            deveConsiderarCategPessoaNoFiltro = true;
                            // Unlike CategProduto, CategPessoa is compared with Codigo_cger as is,
                            // with no int.Parse, so the two must already hold equal values of the
                            // same type.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join categPessoa in regraDeParticipacao.Participa.CategPessoas.ToList()
                                                                   on parcEmAtraso.CategPessoa
                                                                           equals categPessoa.Codigo_cger
                                                               select parcEmAtraso)
                                                         .ToList();
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        if (regraDeParticipacao.NaoParticipa.CategPessoas != null && regraDeParticipacao.NaoParticipa.CategPessoas.Any())
                        {
                            deveConsiderarCategPessoaNoFiltro = true;
                            // Drops instalments whose CategPessoa is among the excluded
                            // categories.
                            resultParcelasEmAtrasoPorFiltro = (from parcEmAtraso in parcelasEmAtraso
                                                               join categPessoa in regraDeParticipacao.NaoParticipa.CategPessoas.ToList()
                                                                   on parcEmAtraso.CategPessoa
                                                                           equals categPessoa.Codigo_cger
                                                                           into categPessoaGroupJoin
                                                               where categPessoaGroupJoin.Count() == 0
                                                               select parcEmAtraso)
                                                         .ToList();
                        }
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarCategPessoaNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
                    }

                    bool deveConsiderarQualificacaoNoFiltro = false;
                    if (regraDeParticipacao.Participa.Qualificacao != null || regraDeParticipacao.NaoParticipa.Qualificacao != null)
                    {
                        // Qualification builds a fresh result list; included codes append each
                        // matching instalment once, and excluded codes then narrow what inclusion
                        // left.
                        resultParcelasEmAtrasoPorFiltro = new List<IParcelaEmAtrasoDTO>();

                        // Only codes 1, 2 and 3 are read. Any other code sets the flag but adds
                        // nothing, so a set holding only, say, code 4 empties the list.
                        if (regraDeParticipacao.Participa.Qualificacao != null && regraDeParticipacao.Participa.Qualificacao.Any())
                        {
                            deveConsiderarQualificacaoNoFiltro = true;

                            // Code 1 admits instalments whose Funcionario_Pes is 1, and codes 2
                            // and 3 below do the same with Cliente_pes and Fornecedor_pes. The
                            // included set is therefore the union of the chosen flags.
                            if (regraDeParticipacao.Participa.Qualificacao.Any(q => q.Codigo == 1))
                            {
                                // Appending one range per code skips instalments already added,
                                // so a person with several listed flags appears only once.
                                resultParcelasEmAtrasoPorFiltro.AddRange(parcelasEmAtraso.Where(p => p.Funcionario_Pes == 1 && !resultParcelasEmAtrasoPorFiltro.Contains(p)).ToList());
                            }
                            if (regraDeParticipacao.Participa.Qualificacao.Any(q => q.Codigo == 2))
                            {
                                resultParcelasEmAtrasoPorFiltro.AddRange(parcelasEmAtraso.Where(p => p.Cliente_pes == 1 && !resultParcelasEmAtrasoPorFiltro.Contains(p)).ToList());
                            }
                            if (regraDeParticipacao.Participa.Qualificacao.Any(q => q.Codigo == 3))
                            {
                                resultParcelasEmAtrasoPorFiltro.AddRange(parcelasEmAtraso.Where(p => p.Fornecedor_pes == 1 && !resultParcelasEmAtrasoPorFiltro.Contains(p)).ToList());
                            }
                            // Applied now so that the exclusion branch starts from the included
                            // subset.
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }

                        // Exclusion narrows step by step: each listed code removes the instalments
                        // whose matching flag is 1. For example, listing codes 1 and 3 drops any
                        // instalment with Funcionario_Pes or Fornecedor_pes equal to 1.
                        if (regraDeParticipacao.NaoParticipa.Qualificacao != null && regraDeParticipacao.NaoParticipa.Qualificacao.Any())
                        {
                            deveConsiderarQualificacaoNoFiltro = true;
                            // Starts from the current list rather than the fresh empty one built
                            // above, so exclusion alone does not empty the list. Where and ToList
                            // produce new lists; if no code from 1 to 3 is listed, the same
                            // reference comes back unchanged.
                            resultParcelasEmAtrasoPorFiltro = parcelasEmAtraso;

                            if (regraDeParticipacao.NaoParticipa.Qualificacao.Any(q => q.Codigo == 1))
                            {
                                resultParcelasEmAtrasoPorFiltro = resultParcelasEmAtrasoPorFiltro.Where(p => p.Funcionario_Pes != 1).ToList();
                            }
                            if (regraDeParticipacao.NaoParticipa.Qualificacao.Any(q => q.Codigo == 2))
                            {
                                resultParcelasEmAtrasoPorFiltro = resultParcelasEmAtrasoPorFiltro.Where(p => p.Cliente_pes != 1).ToList();
                            }
                            if (regraDeParticipacao.NaoParticipa.Qualificacao.Any(q => q.Codigo == 3))
                            {
                                resultParcelasEmAtrasoPorFiltro = resultParcelasEmAtrasoPorFiltro.Where(p => p.Fornecedor_pes != 1).ToList();
                            }
                        }
                        // When both Qualificacao sets are present but empty, the flag stays false
                        // and the fresh empty list built above is not applied, so the instalments
                        // stay as they were.
                        if (resultParcelasEmAtrasoPorFiltro != null && deveConsiderarQualificacaoNoFiltro)
                        {
                            parcelasEmAtraso = resultParcelasEmAtrasoPorFiltro;
                        }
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
