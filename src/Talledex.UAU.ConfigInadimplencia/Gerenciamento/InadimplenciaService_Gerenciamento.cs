/*
 * Narrows a list of overdue instalments to those that meet an inclusion rule set, loaded through a
 * SQL unit of work from the rule named in the filter. The rule's stored JSON holds a series of
 * sub-rules, each with a numeric code, a reference kind and a De/Ate bound pair, and they are
 * applied one after another in stored order. Each sub-rule works on the list left by the one
 * before, so reordering them can change the outcome. Count and "pick one per group" rules build a
 * scratch list and intersect it with the current list on a six-field instalment key. A final
 * grouping removes repeated entries before the result is returned.
 */
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Services.GestaoComercial.GestaoNegativacao.EntityObjects;
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Dao;
using Talledex.UAU.Dal.Contracts;
using Newtonsoft.Json;
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras;
using Talledex.UAU.Dal.Contracts.Services;

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : IInadimplenciaService
    {
        /// <summary>
        /// Returns the instalments that pass every sub-rule of the rule configured for
        /// filtro.Regra. The input list object is not changed: each step assigns a new list to the
        /// parameter variable. When no configuration exists, the caller gets back its own list
        /// reference, unfiltered.
        /// </summary>
        public List<IParcelaEmAtrasoDTO> AplicarRegrasInclusao(List<IParcelaEmAtrasoDTO> parcelasEmAtraso, IFiltroNegativacaoDTO filtro)
        {
            // The catch only rethrows with "throw;", so every exception reaches the caller
            // unchanged with its stack trace. That includes FormatException from int.Parse or
            // double.Parse on a non-numeric De or Ate.
            try
            {
                // The unit of work is disposed when the using block ends, on the early returns as
                // well as on the final one. Both rule lookups go through the service it creates.
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // The rules service is created from this unit of work, so its two queries
                    // below run inside it.
                    var regraConfigService = uow.NewService<IRegrasInadimplenciaService>();
                    // filtro and filtro.Regra must be non-null, because Id_rin is read from them
                    // with no check.
                    IRegrasInadimplenciaConfig regraConfiguracao = regraConfigService.ConsultarRegraConfiguracaoInadimplencia(filtro.Regra.Id_rin);

                    // When no configuration row exists for the rule, nothing is filtered and the
                    // input comes back as it was, not even the status filter below.
                    if (regraConfiguracao == null)
                        return parcelasEmAtraso;

                    // The sub-rule list is deserialized from the configuration's JSON_ric text.
                    // The loop below reads RegrasCadastro.Regra from it with no null check, so the
                    // JSON must contain that path.
                    RegrasConfigOutputDTO configRegrasCadastro = JsonConvert.DeserializeObject<RegrasConfigOutputDTO>(regraConfiguracao.JSON_ric);
                    // This is declared outside the loop and is overwritten by TryParse on every
                    // iteration, so its value never carries from one sub-rule to the next.
                    byte configRegraCodigo = 0;

                    // The rule record is fetched by the configuration's IdRin_ric, not by
                    // filtro.Regra.Id_rin directly. The next line reads it with no null check, so
                    // this lookup must find a row.
                    var regraConfig = regraConfigService.ConsultarRegraInadimplencia(regraConfiguracao.IdRin_ric);

                    // NumInt_rin picks a status pre-filter on EnviadoPara_spc. A value of 0 keeps
                    // only Inativo entries and 1 keeps only Pendente ones. Any other value keeps
                    // every status.
                    if (regraConfig.NumInt_rin == 0)
                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.EnviadoPara_spc == (short)EStatus.Inativo).ToList();
                    else if (regraConfig.NumInt_rin == 1)
                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.EnviadoPara_spc == (short)EStatus.Pendente).ToList();

                    // An empty list after the status filter returns at once, skipping JSON rule
                    // processing. Later sub-rules can also empty the list, but the loop then keeps
                    // running on the empty list.
                    if (parcelasEmAtraso.Count == 0)
                        return new List<IParcelaEmAtrasoDTO>();

                    // Scratch list for the two count-based rules. It is recreated at the start of
                    // each such case and set to null after its join.
                    var parcelasFiltradasRegra = new List<IParcelaEmAtrasoDTO>();
                    // Scratch list for the rules that keep one instalment per group. Like the list
                    // above, it is rebuilt at the start of each case that uses it.
                    List<IParcelaEmAtrasoDTO> parcelasFiltradas = new List<IParcelaEmAtrasoDTO>();
                    // Sub-rules run in the order they appear in the stored JSON, each narrowing
                    // the result of the previous one.
                    foreach (var regraEntity in configRegrasCadastro.RegrasCadastro.Regra)
                    {
                        // The rule code is the text before the first '-' in Descricao_Regra. For
                        // example, "7-Anything" yields "7", and a description with no '-' yields
                        // the whole string.
                        var codigoRegra = regraEntity.Descricao_Regra.Split(new[] { '-' })[0];
                        // A code that is not a byte (non-numeric, negative or above 255) skips
                        // this sub-rule. So does a code that matches no case below, which simply
                        // falls out of the switch.
                        if (!byte.TryParse(codigoRegra, out configRegraCodigo))
                        {
                            // A skipped sub-rule leaves the list unchanged and moves on to the
                            // next one.
                            continue;
                        }
                        // In every case below, a Codigo_Referencia other than the ones tested
                        // leaves the range checks unapplied. For the per-group cases this means
                        // their scratch list stays empty, and the join then removes every
                        // instalment.
                        switch (configRegraCodigo)
                        {
                            // Counts instalments per customer, Cliente_CVen, over the list as it
                            // stands after the earlier sub-rules. A customer whose instalments
                            // were removed by a prior rule therefore counts lower here.
                            case (byte)ERegraFiltroBase.QuantidadeParcelasCliente:
                                // Reset so no entries from an earlier count rule leak into this
                                // one.
                                parcelasFiltradasRegra = new List<IParcelaEmAtrasoDTO>();
                                // When only De is set, it is a minimum count. When only Ate is
                                // set, it is a maximum. Any other combination goes to the else
                                // branch, which parses both, so both must then hold integers.
                                if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                {
                                    // The instalments are grouped by customer, and every group
                                    // that meets the count is kept. Customers below the count are
                                    // removed by the join below. For example, with De = 3, if
                                    // customer A has 4 instalments and customer B has 2, only A's
                                    // instalments survive.
                                    parcelasFiltradasRegra = parcelasEmAtraso.GroupBy(p => p.Cliente_CVen).Where(p => p.Count() >= int.Parse(regraEntity.De)).SelectMany(p => p).ToList();
                                }
                                else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                {
                                    // Keeps customers with at most Ate instalments. For example,
                                    // with Ate = 2, a customer with 2 is kept and one with 3 is
                                    // dropped.
                                    parcelasFiltradasRegra = parcelasEmAtraso.GroupBy(p => p.Cliente_CVen).Where(p => p.Count() <= int.Parse(regraEntity.Ate)).SelectMany(p => p).ToList();
                                }
                                else
                                {
                                    // Both bounds are inclusive: with De = 2 and Ate = 4,
                                    // customers with 2, 3 or 4 instalments stay.
                                    parcelasFiltradasRegra = parcelasEmAtraso.GroupBy(p => p.Cliente_CVen).Where(p => p.Count() >= int.Parse(regraEntity.De) && p.Count() <= int.Parse(regraEntity.Ate)).SelectMany(p => p).ToList();
                                }

                                // The sale-type narrowing happens after counting. Instalments of
                                // the other type still count toward the customer's total, then are
                                // dropped. For example, with De = 3, a customer with 2 PorORT and
                                // 1 IntermediacaoOrt passes the count, and under Titulo only the 2
                                // PorORT remain.
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    parcelasFiltradasRegra = parcelasFiltradasRegra.Where(p => p.Tipo_Cven == (int)ETipoVenda.PorORT).ToList();
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    parcelasFiltradasRegra = parcelasFiltradasRegra.Where(p => p.Tipo_Cven == (int)ETipoVenda.IntermediacaoOrt).ToList();
                                }

                                // Inner join on the six-field instalment key, so only entries
                                // present in the filtered list survive, in the current list's
                                // order. The filtered list is drawn from the current list, so two
                                // entries sharing a key match each other and can repeat here. The
                                // final grouping removes such repeats.
                                parcelasEmAtraso = parcelasEmAtraso.Join(parcelasFiltradasRegra,
                                                                        parcEmAtraso => new { parcEmAtraso.Empresa_prc, parcEmAtraso.Obra_Prc, parcEmAtraso.NumVend_prc, parcEmAtraso.NumParc_Prc, parcEmAtraso.NumParcGer_Prc, parcEmAtraso.Tipo_Prc },
                                                                        parcEntity => new { parcEntity.Empresa_prc, parcEntity.Obra_Prc, parcEntity.NumVend_prc, parcEntity.NumParc_Prc, parcEntity.NumParcGer_Prc, parcEntity.Tipo_Prc },
                                                                        (parcEmAtraso, parcEntity) => parcEmAtraso
                                                                    ).ToList();
                                // Cleared after use; the next count case creates a new list before
                                // filling it.
                                parcelasFiltradasRegra = null;
                                break;
                            // Counts instalments per sale (company, work and sale number) rather
                            // than per customer, over the current list. Unlike the customer count,
                            // it applies no sale-type narrowing, so Codigo_Referencia is not read
                            // here.
                            case (byte)ERegraFiltroBase.QuantidadeParcelasTitulo:
                                // Reset so no entries from an earlier count rule leak into this
                                // one.
                                parcelasFiltradasRegra = new List<IParcelaEmAtrasoDTO>();
                                if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                {
                                    // Same pattern as the customer count, but the grouping is per
                                    // sale, keyed by Empresa_prc, Obra_Prc and NumVend_prc. Every
                                    // qualifying sale is kept.
                                    parcelasFiltradasRegra = parcelasEmAtraso.GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Where(p => p.Count() >= int.Parse(regraEntity.De)).SelectMany(p => p).ToList();
                                }
                                else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                {
                                    // Keeps sales with at most Ate instalments. A sale with none
                                    // left cannot appear, because groups come only from entries
                                    // still in the list.
                                    parcelasFiltradasRegra = parcelasEmAtraso.GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Where(p => p.Count() <= int.Parse(regraEntity.Ate)).SelectMany(p => p).ToList();
                                }
                                else
                                {
                                    // Inclusive on both ends. With De = 1 and Ate = 1, only sales
                                    // with exactly one instalment remain.
                                    parcelasFiltradasRegra = parcelasEmAtraso.GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Where(p => p.Count() >= int.Parse(regraEntity.De) && p.Count() <= int.Parse(regraEntity.Ate)).SelectMany(p => p).ToList();
                                }

                                // Intersects the current list with the qualifying sales'
                                // instalments on the six-field key, as in the customer count rule.
                                parcelasEmAtraso = parcelasEmAtraso.Join(parcelasFiltradasRegra,
                                                                        parcEmAtraso => new { parcEmAtraso.Empresa_prc, parcEmAtraso.Obra_Prc, parcEmAtraso.NumVend_prc, parcEmAtraso.NumParc_Prc, parcEmAtraso.NumParcGer_Prc, parcEmAtraso.Tipo_Prc },
                                                                        parcEntity => new { parcEntity.Empresa_prc, parcEntity.Obra_Prc, parcEntity.NumVend_prc, parcEntity.NumParc_Prc, parcEntity.NumParcGer_Prc, parcEntity.Tipo_Prc },
                                                                        (parcEmAtraso, parcEntity) => parcEmAtraso
                                                                    ).ToList();
                                // Cleared after use; the next count case creates a new list before
                                // filling it.
                                parcelasFiltradasRegra = null;
                                break;
                            // Filters by how many whole days ago the instalment fell due, read at
                            // evaluation time from the local clock. This case filters the list in
                            // place, with no scratch list or join.
                            case (byte)ERegraFiltroBase.DataVencimento:
                                // Under Titulo, age is counted from Data_Prc.
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // With De = 30, an instalment due 45 days ago gives 45 and
                                        // is kept, while one due 10 days ago gives 10 and is
                                        // dropped. A due date in the future gives a negative
                                        // count, so it never meets a positive minimum.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= int.Parse(regraEntity.De)).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Keeps instalments at most Ate days old. Future due dates
                                        // give negative values and always pass this check.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= int.Parse(regraEntity.Ate)).ToList();
                                    }
                                    else
                                    {
                                        // Both bounds are inclusive day counts, so both De and Ate
                                        // must be integers.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= int.Parse(regraEntity.De) && (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= int.Parse(regraEntity.Ate)).ToList();
                                    }
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // The Intermediacao variant measures age from DataPror_Prc
                                        // instead of Data_Prc, or from Data_Prc when it is null.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= int.Parse(regraEntity.De)).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Same maximum-age check as the Titulo branch, measured
                                        // from the same substitute date as the branch above.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= int.Parse(regraEntity.Ate)).ToList();
                                    }
                                    else
                                    {
                                        // Inclusive range on the substitute date. With De = 0 and
                                        // Ate = 0, only instalments whose date is today remain.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= int.Parse(regraEntity.De) && (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= int.Parse(regraEntity.Ate)).ToList();
                                    }
                                }
                                break;
                            // Filters on amount. Titulo compares Valor_Prc and Intermediacao
                            // compares ValParcela_crc. The bounds go through double.Parse, which
                            // uses the current culture, so the decimal separator in De and Ate
                            // must match it.
                            case (byte)ERegraFiltroBase.ValorParcela:
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Inclusive minimum. With De = "100", an instalment of
                                        // exactly 100 is kept.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Valor_Prc >= double.Parse(regraEntity.De)).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Inclusive maximum on Valor_Prc.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Valor_Prc <= double.Parse(regraEntity.Ate)).ToList();
                                    }
                                    else
                                    {
                                        // Inclusive range on Valor_Prc. Both De and Ate must parse
                                        // as numbers.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Valor_Prc >= double.Parse(regraEntity.De) && p.Valor_Prc <= double.Parse(regraEntity.Ate)).ToList();
                                    }
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Under Intermediacao the amount compared is
                                        // ValParcela_crc, not Valor_Prc.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ValParcela_crc >= double.Parse(regraEntity.De)).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Inclusive maximum on ValParcela_crc.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ValParcela_crc <= double.Parse(regraEntity.Ate)).ToList();
                                    }
                                    else
                                    {
                                        // Inclusive range on ValParcela_crc.
                                        parcelasEmAtraso = parcelasEmAtraso.Where(p => p.ValParcela_crc >= double.Parse(regraEntity.De) && p.ValParcela_crc <= double.Parse(regraEntity.Ate)).ToList();
                                    }
                                }
                                break;

                            // Filters by sale type Tipo_Cven alone. De and Ate are not read in
                            // this case.
                            case (byte)ERegraFiltroBase.FiltrarPorTipoCondicao:
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    // Titulo keeps only PorORT sales.
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Tipo_Cven == (int)ETipoVenda.PorORT).ToList();
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    // Intermediacao keeps only IntermediacaoOrt sales.
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Tipo_Cven == (int)ETipoVenda.IntermediacaoOrt).ToList();
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Lancamento)
                                {
                                    // Lancamento keeps both PorORT and IntermediacaoOrt, dropping
                                    // any other sale type.
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Tipo_Cven == (int)ETipoVenda.PorORT || p.Tipo_Cven == (int)ETipoVenda.IntermediacaoOrt).ToList();
                                }
                                break;

                            // Compares the number of days between the debtor's DataNascimento and
                            // the instalment date against the fixed threshold 6574. For
                            // Intermediacao the later date is DataPror_Prc, or Data_Prc when it
                            // is null.
                            case (byte)ERegraFiltroBase.FiltrarPorIdadeTitulo:
                                // De and Ate are not read in this case, and a Codigo_Referencia
                                // that is neither Titulo nor Intermediacao leaves the list as it
                                // is. Both compared dates are cut to their date part, so the time
                                // of day has no effect.
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => (p.Data_Prc.Date - p.DataNascimento.Date).TotalDays >= 6574).ToList();
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    parcelasEmAtraso = parcelasEmAtraso.Where(p => ((p.DataPror_Prc ?? p.Data_Prc).Date - p.DataNascimento.Date).TotalDays >= 6574).ToList();
                                }
                                break;

                            // Keeps one instalment per sale: the one with the highest amount
                            // within the De/Ate range. Sales with no instalment in range are
                            // removed entirely.
                            case (byte)ERegraFiltroBase.MaiorParcelaAberta:
                                // Starts empty. If Codigo_Referencia is neither Titulo nor
                                // Intermediacao, it stays empty and the join below removes every
                                // instalment.
                                parcelasFiltradas = new List<IParcelaEmAtrasoDTO>();
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Amount filter first, then a descending sort; GroupBy
                                        // keeps that order within each sale, so First is the
                                        // largest. For example, with De = 90 and a sale's
                                        // instalments at 100, 250 and 80, only 250 is kept. On
                                        // equal amounts the stable sort keeps the one that came
                                        // first in the list.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.Valor_Prc >= double.Parse(regraEntity.De)).OrderByDescending(s => s.Valor_Prc)
                                                            .GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Largest instalment per sale at or below Ate.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.Valor_Prc <= double.Parse(regraEntity.Ate)).OrderByDescending(s => s.Valor_Prc)
                                                            .GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Largest instalment per sale within the inclusive range
                                        // De to Ate.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.Valor_Prc >= double.Parse(regraEntity.De) && p.Valor_Prc <= double.Parse(regraEntity.Ate)).OrderByDescending(s => s.Valor_Prc)
                                                            .GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Same selection using ValParcela_crc as both the filter
                                        // and sort amount.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.ValParcela_crc >= double.Parse(regraEntity.De)).OrderByDescending(s => s.ValParcela_crc)
                                                            .GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Largest ValParcela_crc per sale at or below Ate.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.ValParcela_crc <= double.Parse(regraEntity.Ate)).OrderByDescending(s => s.ValParcela_crc)
                                                            .GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Largest ValParcela_crc per sale within the inclusive
                                        // range.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.ValParcela_crc >= double.Parse(regraEntity.De) && p.ValParcela_crc <= double.Parse(regraEntity.Ate)).OrderByDescending(s => s.ValParcela_crc)
                                                            .GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc }).Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }

                                // Reduces the current list to the chosen instalment of each sale
                                // by joining on the six-field key.
                                parcelasEmAtraso = parcelasEmAtraso.Join(parcelasFiltradas,
                                                                parcEmAtraso => new { parcEmAtraso.Empresa_prc, parcEmAtraso.Obra_Prc, parcEmAtraso.NumVend_prc, parcEmAtraso.NumParc_Prc, parcEmAtraso.NumParcGer_Prc, parcEmAtraso.Tipo_Prc },
                                                                parcEntity => new { parcEntity.Empresa_prc, parcEntity.Obra_Prc, parcEntity.NumVend_prc, parcEntity.NumParc_Prc, parcEntity.NumParcGer_Prc, parcEntity.Tipo_Prc },
                                                                (parcEmAtraso, parcEntity) => parcEmAtraso
                                                            ).ToList();
                                // Cleared after use; the next per-group case creates a new list
                                // before filling it.
                                parcelasFiltradas = null;
                                break;

                            // Keeps one instalment per customer: the one with the earliest due
                            // date among those whose age in days falls within De/Ate.
                            case (byte)ERegraFiltroBase.UltimaParcelaVencimento:
                                // Starts empty. An unmatched Codigo_Referencia leaves it empty,
                                // and the join then clears the whole list.
                                parcelasFiltradas = new List<IParcelaEmAtrasoDTO>();
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Ascending sort on Data_Prc makes First the
                                        // earliest-dated instalment in each customer group. For
                                        // example, with De = 30 and a customer's instalments 40,
                                        // 60 and 20 days old, the 60-day one is kept.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= int.Parse(regraEntity.De))
                                                            .OrderBy(s => s.Data_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Earliest-dated instalment per customer among those at
                                        // most Ate days old.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.Data_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Earliest-dated instalment per customer among those aged
                                        // De to Ate days, inclusive.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= int.Parse(regraEntity.De)
                                                                 && (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.Data_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // For Intermediacao, the instalment with the earliest
                                        // DataPror_Prc in range is kept, one per customer.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= int.Parse(regraEntity.De))
                                                            .OrderBy(s => s.DataPror_Prc ?? s.Data_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Maximum-age variant, using the same substitute date for
                                        // both filtering and sorting.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.DataPror_Prc ?? s.Data_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Inclusive age range, with the earliest substitute date
                                        // per customer kept.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= int.Parse(regraEntity.De)
                                                                 && (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.DataPror_Prc ?? s.Data_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }

                                // Keeps only each customer's chosen instalment, joining on the
                                // six-field key.
                                parcelasEmAtraso = parcelasEmAtraso.Join(parcelasFiltradas,
                                                                parcEmAtraso => new { parcEmAtraso.Empresa_prc, parcEmAtraso.Obra_Prc, parcEmAtraso.NumVend_prc, parcEmAtraso.NumParc_Prc, parcEmAtraso.NumParcGer_Prc, parcEmAtraso.Tipo_Prc },
                                                                parcEntity => new { parcEntity.Empresa_prc, parcEntity.Obra_Prc, parcEntity.NumVend_prc, parcEntity.NumParc_Prc, parcEntity.NumParcGer_Prc, parcEntity.Tipo_Prc },
                                                                (parcEmAtraso, parcEntity) => parcEmAtraso
                                                            ).ToList();

                                // Cleared after use; the next per-group case creates a new list
                                // before filling it.
                                parcelasFiltradas = null;
                                break;

                            // Amount-range rule grouped by customer after a descending sort on
                            // amount. Every branch keeps the largest instalment in range per
                            // customer.
                            case (byte)ERegraFiltroBase.MaiorTituloVenda:
                                // Starts empty, and an unmatched Codigo_Referencia leaves it
                                // empty.
                                parcelasFiltradas = new List<IParcelaEmAtrasoDTO>();
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // For example, with De = 500 and a customer's instalments
                                        // at 700, 900 and 300, the 900 instalment is kept.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.Valor_Prc >= double.Parse(regraEntity.De))
                                                            .OrderByDescending(s => s.Valor_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Largest Valor_Prc per customer at or below Ate.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.Valor_Prc <= double.Parse(regraEntity.Ate))
                                                            .OrderByDescending(s => s.Valor_Prc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Largest Valor_Prc per customer within the inclusive
                                        // range De to Ate.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.Valor_Prc >= double.Parse(regraEntity.De)
                                                                  && p.Valor_Prc <= double.Parse(regraEntity.Ate))
                                                             .OrderByDescending(s => s.Valor_Prc).GroupBy(p => p.Cliente_CVen)
                                                             .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Same selection on ValParcela_crc for Intermediacao.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.ValParcela_crc >= double.Parse(regraEntity.De))
                                                            .OrderByDescending(s => s.ValParcela_crc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Largest ValParcela_crc per customer at or below Ate.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.ValParcela_crc <= double.Parse(regraEntity.Ate))
                                                            .OrderByDescending(s => s.ValParcela_crc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Largest ValParcela_crc per customer within the inclusive
                                        // range.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => p.ValParcela_crc >= double.Parse(regraEntity.De)
                                                                 && p.ValParcela_crc <= double.Parse(regraEntity.Ate))
                                                            .OrderByDescending(s => s.ValParcela_crc).GroupBy(p => p.Cliente_CVen)
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }

                                // Only in this case, an empty selection leaves the list unchanged
                                // and moves to the next sub-rule. The other per-group cases join
                                // with an empty list and so remove everything. Because continue
                                // skips the reset below, parcelasFiltradas stays as the empty
                                // list, which the next per-group case replaces anyway.
                                if (parcelasFiltradas.Count == 0)
                                    continue;

                                // Keeps only each customer's chosen instalment, joining on the
                                // six-field key.
                                parcelasEmAtraso = parcelasEmAtraso.Join(parcelasFiltradas,
                                                                parcEmAtraso => new { parcEmAtraso.Empresa_prc, parcEmAtraso.Obra_Prc, parcEmAtraso.NumVend_prc, parcEmAtraso.NumParc_Prc, parcEmAtraso.NumParcGer_Prc, parcEmAtraso.Tipo_Prc },
                                                                parcEntity => new { parcEntity.Empresa_prc, parcEntity.Obra_Prc, parcEntity.NumVend_prc, parcEntity.NumParc_Prc, parcEntity.NumParcGer_Prc, parcEntity.Tipo_Prc },
                                                                (parcEmAtraso, parcEntity) => parcEmAtraso
                                                            ).ToList();

                                // Cleared after use; the next per-group case creates a new list
                                // before filling it.
                                parcelasFiltradas = null;
                                break;

                            // Keeps one instalment per sale (company, work and sale number): the
                            // earliest-dated one among those whose age in days falls within
                            // De/Ate. The selection is by date even though other per-sale rules
                            // select by amount.
                            case (byte)ERegraFiltroBase.MaiorTituloEmpresa:
                                // Starts empty. An unmatched Codigo_Referencia leaves it empty,
                                // and the join then clears the whole list.
                                parcelasFiltradas = new List<IParcelaEmAtrasoDTO>();
                                if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Titulo)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Ascending Data_Prc sort, then per-sale grouping, so
                                        // First is the sale's oldest instalment at least De days
                                        // old.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= int.Parse(regraEntity.De))
                                                            .OrderBy(s => s.Data_Prc).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Oldest instalment per sale among those at most Ate days
                                        // old.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.Data_Prc).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Oldest instalment per sale aged De to Ate days,
                                        // inclusive.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= int.Parse(regraEntity.De)
                                                                 && (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.Data_Prc).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }
                                else if (regraEntity.Codigo_Referencia == (int)ECodigoReferenciaMov.Intermediacao)
                                {
                                    if (!string.IsNullOrEmpty(regraEntity.De) && string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Intermediacao uses DataPror_Prc, or Data_Prc when it is
                                        // null, for both the age filter and the sort.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= int.Parse(regraEntity.De))
                                                            .OrderBy(s => s.DataPror_Prc ?? s.Data_Prc).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else if (string.IsNullOrEmpty(regraEntity.De) && !string.IsNullOrEmpty(regraEntity.Ate))
                                    {
                                        // Maximum-age variant on the substitute date, one per
                                        // sale.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.DataPror_Prc ?? s.Data_Prc).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                    else
                                    {
                                        // Inclusive age range on the substitute date, earliest one
                                        // per sale.
                                        parcelasFiltradas = parcelasEmAtraso.Where(p => (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays >= int.Parse(regraEntity.De)
                                                                 && (DateTime.Now.Date - (p.DataPror_Prc ?? p.Data_Prc).Date).TotalDays <= int.Parse(regraEntity.Ate))
                                                            .OrderBy(s => s.DataPror_Prc ?? s.Data_Prc).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                                            .Select(p => p.FirstOrDefault()).ToList();
                                    }
                                }

                                // Reduces the current list to each sale's chosen instalment on the
                                // six-field key.
                                parcelasEmAtraso = parcelasEmAtraso.Join(parcelasFiltradas,
                                                                parcEmAtraso => new { parcEmAtraso.Empresa_prc, parcEmAtraso.Obra_Prc, parcEmAtraso.NumVend_prc, parcEmAtraso.NumParc_Prc, parcEmAtraso.NumParcGer_Prc, parcEmAtraso.Tipo_Prc },
                                                                parcEntity => new { parcEntity.Empresa_prc, parcEntity.Obra_Prc, parcEntity.NumVend_prc, parcEntity.NumParc_Prc, parcEntity.NumParcGer_Prc, parcEntity.Tipo_Prc },
                                                                (parcEmAtraso, parcEntity) => parcEmAtraso
                                                            ).ToList();

                                // Cleared after use; the next per-group case creates a new list
                                // before filling it.
                                parcelasFiltradas = null;
                                break;
                        }
                    }

                    // Collapses entries that share the six-field key plus Cliente_CVen and
                    // Num_spc, keeping the first of each group in list order. This removes repeats
                    // the joins can produce when the list holds entries with equal keys.
                    return parcelasEmAtraso.Where(p => p != null).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc, p.NumParc_Prc, p.NumParcGer_Prc, p.Tipo_Prc, p.Cliente_CVen, p.Num_spc }).Select(p => p.First()).ToList();
                }
            }
            catch (Exception)
            {
                throw;
            }

        }
    }
}
