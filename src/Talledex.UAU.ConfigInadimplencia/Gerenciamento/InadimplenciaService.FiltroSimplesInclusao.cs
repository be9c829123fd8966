/*
 * Narrows a list of overdue installments to those that match a negativation filter, applying role,
 * holder, age, delay and fee criteria in a fixed order, each step working on what the previous one
 * left. The delay criteria are exclusive, checked in this precedence: MaiorAtrasoNaNDiasInicio,
 * then QtdeParcelasAtrasadas, then AtrasoNouMaisDias, then AtrasoNaNDiasInicio. The result has
 * nulls removed and one entry per full installment key.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Linq;

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : GestaoNegativacao.Interfaces.IInadimplenciaService
    {
        private List<IParcelaEmAtrasoDTO> AplicarFiltroSimplesInclusao(List<IParcelaEmAtrasoDTO> parcelasEmAtraso, IFiltroNegativacaoDTO filtro)
        {
            // A null list gives a new empty list. A null filter returns the input list itself,
            // without removing nulls or duplicates.
            if (parcelasEmAtraso == null) return new List<IParcelaEmAtrasoDTO>();
            if (filtro == null) return parcelasEmAtraso;
            if (parcelasEmAtraso.Count == 0) return new List<IParcelaEmAtrasoDTO>();

            // With both TitularPrincipal and Avalista false, no Tipo_Cven filter is applied.
            if (filtro.TitularPrincipal)
            {
                if (filtro.Avalista)
                    parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Tipo_Cven == 0 || p.Tipo_Cven == 2).ToList();
                else
                    parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Tipo_Cven == 0).ToList();
            }
            else if (filtro.Avalista)
                parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Tipo_Cven == 2).ToList();

            // A cod_pes of zero or less means no holder restriction.
            if (filtro.Titular.cod_pes > 0)
                parcelasEmAtraso = parcelasEmAtraso.Where(p => p.Cliente_CVen == filtro.Titular.cod_pes).ToList();

            if (filtro.NaoBuscaMenores)
                parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now - p.DataNascimento).TotalDays >= 6574).ToList();

            if (filtro.MaiorAtrasoNaNDiasInicio > 0 || filtro.QtdeParcelasAtrasadas > 0)
            {
                if (filtro.MaiorAtrasoNaNDiasInicio > 0)
                {
                    // Each sale is reduced to its oldest-dated installment, with the largest
                    // Valor_Prc breaking ties. The sale stays only if that installment is overdue
                    // by at least Inicio days, and at most Fim days when Fim is set. Example: 40
                    // days overdue with Inicio 30 is kept when Fim is 0 and dropped when Fim is
                    // 35.
                    if (filtro.MaiorAtrasoNaNDiasFim == 0)
                        parcelasEmAtraso = parcelasEmAtraso.GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                            .Select(g => g.OrderBy(p => p.Data_Prc.Date).ThenByDescending(p => p.Valor_Prc).FirstOrDefault())
                                            .Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= filtro.MaiorAtrasoNaNDiasInicio).ToList();
                    else
                        parcelasEmAtraso = parcelasEmAtraso.GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                            .Select(g => g.OrderBy(p => p.Data_Prc.Date).ThenByDescending(p => p.Valor_Prc).FirstOrDefault())
                                            .Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= filtro.MaiorAtrasoNaNDiasInicio && (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= filtro.MaiorAtrasoNaNDiasFim).ToList();
                }
                else if (filtro.QtdeParcelasAtrasadas > 0)
                {
                    // Only sales with at least QtdeParcelasAtrasadas installments are kept, one
                    // per sale. The first three sort keys are equal within a group, so the lowest
                    // NumParc_Prc decides which one.
                    parcelasEmAtraso = parcelasEmAtraso.GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc })
                                        .Where(p => p.Count() >= filtro.QtdeParcelasAtrasadas)
                                            .Select(g => g.OrderBy(p => p.Empresa_prc).ThenBy(p => p.Obra_Prc).ThenBy(p => p.NumVend_prc).ThenBy(p => p.NumParc_Prc)
                                                .ThenBy(p => p.NumParcGer_Prc).ThenBy(p => p.Tipo_Prc).ThenBy(p => p.Cliente_CVen).ThenBy(p => p.Num_spc).FirstOrDefault()).ToList();
                }
            }
            else if (filtro.AtrasoNouMaisDias > 0)
                parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= filtro.AtrasoNouMaisDias).ToList();
            else if (filtro.AtrasoNaNDiasInicio > 0)
            {
                if (filtro.AtrasoNaNDiasFim == 0)
                    parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= filtro.AtrasoNaNDiasInicio).ToList();
                else
                    parcelasEmAtraso = parcelasEmAtraso.Where(p => (DateTime.Now.Date - p.Data_Prc.Date).TotalDays >= filtro.AtrasoNaNDiasInicio && (DateTime.Now.Date - p.Data_Prc.Date).TotalDays <= filtro.AtrasoNaNDiasFim).ToList();
            }


            // RemoveAll changes the current list in place rather than building a new one.
            if (filtro.NaoBuscaCustas)
                parcelasEmAtraso.RemoveAll(p => p != null && p.Tipo_Prc.Equals("1"));

            // When two entries share the full installment key, the first one wins.
            return parcelasEmAtraso.Where(p => p != null).GroupBy(p => new { p.Empresa_prc, p.Obra_Prc, p.NumVend_prc, p.NumParc_Prc, p.NumParcGer_Prc, p.Tipo_Prc, p.Cliente_CVen, p.Num_spc }).Select(p => p.First()).ToList();
        }
    }
}
