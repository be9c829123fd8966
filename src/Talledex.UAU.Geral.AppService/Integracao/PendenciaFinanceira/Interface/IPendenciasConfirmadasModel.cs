using System;

namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface
{
    /// <summary>
    /// Confirmed payment of a pending item or of one of its allocations, with its process data.
    /// </summary>
    public interface IPendenciasConfirmadasModel
    {
        int Num_Pfhp { get; set; }
        byte Anexo { get; set; }
        int Num_pfh { get; set; }
        short EmpresaHCM_iefh { get; set; }
        short FilialHCM_iefh { get; set; }
        string CodCcu { get; set; }
        string TipTit { get; set; }
        short? CodCif { get; set; }
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }
        decimal ValTit { get; set; }
        string NumTit { get; set; }
        int? NumProc { get; set; }
        int CodForn_Proc { get; set; }
        string ChqNome_Proc { get; set; }
        short? TipCol { get; set; }
        int? NumCad { get; set; }
        int? CodCal { get; set; }
        short? TipCal { get; set; }
        DateTime? DatEnt { get; set; }
        DateTime? DatEmi { get; set; }
        DateTime? VncTit { get; set; }
        int? CodRat { get; set; }
        string IdProc { get; set; }
        short? TipOpe { get; set; }
        string TipoPendencia { get; set; }
        DateTime DhiPen { get; set; }
        DateTime DtCad { get; set; }
        int? Banco { get; set; }
        string Conta { get; set; }
        string Convenio { get; set; }
        string TipoEmissao { get; set; }
        string NumFormaPgto { get; set; }
        string FormaPgto { get; set; }
        string DescFormaPgto { get; set; }
        string NumTipoPgto { get; set; }
        string TipoPgto { get; set; }
        string DescTipoPg { get; set; }
        string NossoNumero { get; set; }
        string StatusProc { get; set; }
        int? Grupo { get; set; }
        string Fornecedor { get; set; }
        int? PagCodRateio { get; set; }
    }
}
