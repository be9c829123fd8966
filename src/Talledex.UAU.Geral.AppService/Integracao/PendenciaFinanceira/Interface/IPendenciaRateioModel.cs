using System;

namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface
{
    /// <summary>
    /// Allocation (rateio) of a pending financial item, with its payment data.
    /// </summary>
    public interface IPendenciaRateioModel
    {
        int Num_pfhr { get; set; }
        int NumPfh_pfhr { get; set; }
        string CodRat_pfhr { get; set; }
        string CodCcu_pfhr { get; set; }
        decimal ValRat_pfhr { get; set; }
        DateTime DhiPen_pfhr { get; set; }
        DateTime DtCad_pfhr { get; set; }
        string Erros_pfhr { get; set; }
        string Status_pfhr { get; set; }
        int? Grupo { get; set; }
        int? CodFornecedor { get; set; }
        string Fornecedor { get; set; }
        int? Banco { get; set; }
        string Conta { get; set; }
        string Convenio { get; set; }
        string TipoEmissao { get; set; }
        string FormaPgto { get; set; }
        string FormaPgtoConsolidado { get; set; }
        string DescFormaPgto { get; set; }
        string TipoPgto { get; set; }
        string TipoPgtoConsolidado { get; set; }
        string DescTipoPg { get; set; }
    }
}
