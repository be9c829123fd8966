/*
 * Declares a record with no Table attribute or IDataBase base, whose [Key] is Num_Cimp, placed
 * mid-list, while NumImp_Cimp is a separate int. Flags mix types: AtInat_Cimp, DebitoScpInc_Cimp,
 * RegTributario_Cimp and TipoPgto_Cimp are byte, while FornProcPrincipal_Cimp and EnviarDCTF_Cimp
 * are bool. The remaining members are text or int, and DataCad_Cimp is the only date.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface ICodigoImposto
    {
        int NumImp_Cimp { get; set; }
        string CodImposto_Cimp { get; set; }
        string Descr_Cimp { get; set; }
        DateTime DataCad_Cimp { get; set; }
        string UsrCad_Cimp { get; set; }
        byte AtInat_Cimp { get; set; }
        string Variacao_Cimp { get; set; }
        string Periodicidade_Cimp { get; set; }
        byte DebitoScpInc_Cimp { get; set; }
        [Key]
        int Num_Cimp { get; set; }
        int CodFornProc_Cimp { get; set; }
        string NominalProc_Cimp { get; set; }
        string CodTv_Cimp { get; set; }
        string CodigoCMF_Cimp { get; set; }
        string HistLanc_Cimp { get; set; }
        string HistLancPago_Cimp { get; set; }
        byte RegTributario_Cimp { get; set; }
        bool FornProcPrincipal_Cimp { get; set; }
        byte TipoPgto_Cimp { get; set; }
        string CapImpostoReceita_cimp { get; set; }
        string HistLancTxAdm_Cimp { get; set; }
        int NumCidade_Cimp { get; set; }
        bool EnviarDCTF_Cimp { get; set; }
    }
}
