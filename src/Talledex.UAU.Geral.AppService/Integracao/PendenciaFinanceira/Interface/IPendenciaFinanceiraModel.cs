using System;
using Talledex.UAU.Geral.AppService.Enumeradores;

namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface
{
    /// <summary>
    /// Pending financial item received from the HCM, with its payment data, as the screen shows it.
    /// </summary>
    public interface IPendenciaFinanceiraModel
    {
        int Num_pfh { get; set; }
        byte Anexo { get; set; }
        string Erros { get; set; }
        string Status { get; set; }
        short EmpresaHCM_iefh { get; set; }
        short FilialHCM_iefh { get; set; }
        string CodCcu_pfh { get; set; }
        string TipTit_pfh { get; set; }
        decimal ValTit_pfh { get; set; }
        string NumTit_pfh { get; set; }
        short? CodCif_pfh { get; set; }
        short? TipCol_pfh { get; set; }
        int? NumCad_pfh { get; set; }
        int? CodCal_pfh { get; set; }
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }
        short? TipCal_pfh { get; set; }
        DateTime? DatEnt_pfh { get; set; }
        DateTime? DatEmi_pfh { get; set; }
        DateTime? VncTit_pfh { get; set; }
        int? CodRat_pfh { get; set; }
        string IdProc_pfh { get; set; }
        short? TipOpe_pfh { get; set; }
        DateTime DhiPen_pfh { get; set; }
        DateTime DtCad_pfh { get; set; }
        int? Grupo { get; set; }
        int? CodFornecedor { get; set; }
        string Fornecedor { get; set; }
        int? Banco { get; set; }
        string Conta { get; set; }
        string Convenio { get; set; }
        string TipoEmissao { get; set; }
        long? NumFormaPgto { get; set; }
        string FormaPgto { get; set; }
        string DescFormaPgto { get; set; }
        long? NumTipoPgto { get; set; }
        string TipoPgto { get; set; }
        string DescTipoPg { get; set; }
        EnumStatusConfirmacaoTituloHCM StatusTituloHCM_pfh { get; set; }
    }
}
