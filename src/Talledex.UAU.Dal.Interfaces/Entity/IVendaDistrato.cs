/*
 * Declares VendaDistrato rows, each tied to a company, site, sale number and NumVhist_vdd. Each
 * row holds calculation, registration and approval data, an optional linked process, and
 * byte-coded correction and deduction options. It also holds refund and payment settings, double
 * totals and optional bank details. None of its properties carries KeyAttribute.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaDistrato")]
    public interface IVendaDistrato : IDataBase
    {
        /// <summary>
        /// Empresa_vdd is int while Empresa_vhist is short, so moving a value there needs a cast
        /// that wraps above 32767.
        /// </summary>
        int Empresa_vdd { get; set; }
        string Obra_vdd { get; set; }
        int NumVend_vdd { get; set; }
        int NumVhist_vdd { get; set; }
        DateTime DataCalculo_vdd { get; set; }
        DateTime DataCad_vdd { get; set; }
        string UsrCad_vdd { get; set; }
        /// <summary>
        /// DataAprov_vdd and UsrAprov_vdd may be null, while StatusAprov_vdd is a non-nullable byte
        /// that always holds a code.
        /// </summary>
        DateTime? DataAprov_vdd { get; set; }
        string UsrAprov_vdd { get; set; }
        byte StatusAprov_vdd { get; set; }
        int? EmpresaProc_vdd { get; set; }
        string ObraProc_vdd { get; set; }
        int? NumProc_vdd { get; set; }
        /// <summary>
        /// The Corrigir, ComPlanoIdx, Abater and DevPorcMin fields are byte rather than bool, so
        /// any value from 0 to 255 can be stored. Tests against them must treat values other than 0
        /// and 1 consistently.
        /// </summary>
        byte CorrigirProd_vdd { get; set; }
        byte ComPlanoIdxProd_vdd { get; set; }
        string CodIdxProd_vdd { get; set; }
        byte GrupoIdxProd_vdd { get; set; }
        byte CorrigirParc_vdd { get; set; }
        byte ComPlanoIdxParc_vdd { get; set; }
        string CodIdxParc_vdd { get; set; }
        byte CorrigirCustaSeg_vdd { get; set; }
        byte DevPorcMin_vdd { get; set; }
        double PorcMinRec_vdd { get; set; }
        byte AbaterCustaSeg_vdd { get; set; }
        byte AbaterDesc_vdd { get; set; }
        byte NumParcDev_vdd { get; set; }
        /// <summary>
        /// ValTotDistrato_vdd, ValCessao_vdd and PorcMinRec_vdd are double, so 0.1 + 0.2 yields
        /// 0.30000000000000004. Compare with a tolerance or convert to decimal for money sums.
        /// </summary>
        double ValTotDistrato_vdd { get; set; }
        double ValCessao_vdd { get; set; }
        byte? Anexos_vdd { get; set; }
        DateTime? DataVenc_vdd { get; set; }
        int? FrequenciaDia_vdd { get; set; }
        bool? GerarProcPgto_vdd { get; set; }
        byte? TipoDistrato_vdd { get; set; }
        DateTime? DataAssinatura_vdd { get; set; }
        string CategDistrato_vdd { get; set; }
        bool? PermitirGerarProcDistNaoAprov_vdd { get; set; }
        /// <summary>
        /// EmpresaBanco_vdd, NumeroBanco_vdd and ContaBanco_vdd are all optional, so a row may
        /// carry no bank data.
        /// </summary>
        int? EmpresaBanco_vdd { get; set; }
        int? NumeroBanco_vdd { get; set; }
        string ContaBanco_vdd { get; set; }
        int Num_vdd { get; set; }
        byte TipoAditivo_vdd { get; set; }
    }
}
