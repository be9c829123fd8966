/*
 * Describes, on IDataBase, one received installment of a sale: its key, description, receipt and
 * due dates, status, parcel type and a long series of totals split into confirmed, unconfirmed,
 * discounts, costs, principal, interest, correction, fines and fees, followed by the reajuste
 * index data used for the parcel.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRecebidasEmpresaObraDto : IDataBase
    {
        string chavedaparcela { get; set; }
        string Descricao_par { get; set; }
        DateTime data_rec { get; set; }
        string ParcType_Rec { get; set; }
        DateTime datavenci_rec { get; set; }
        string status_rec { get; set; }
        /// <summary>
        /// ValoresRecebidos is a string, unlike the numeric totals that follow, so callers must
        /// convert it themselves if they need a number.
        /// </summary>
        string ValoresRecebidos { get; set; }
        string chavevenda { get; set; }
        /// <summary>
        /// All amounts here are double rather than decimal, so sums and differences follow binary
        /// floating-point rounding.
        /// </summary>
        double Valor_Total_Parcela { get; set; }
        double Total_Confirmado { get; set; }
        double Total_N_Confirmado { get; set; }
        double Total_Descontos { get; set; }
        double Total_Custas { get; set; }
        double Total_Desconto_Impostos { get; set; }
        double Total_Principal { get; set; }
        double Valor_Total_Juros_Real { get; set; }
        double Valor_Total_Correcao { get; set; }
        double Valor_Total_Multa { get; set; }
        double Valor_Total_Juros { get; set; }
        double Valor_Total_Acrescimos { get; set; }
        double Valor_Total_Correcao_Atraso { get; set; }
        double Valor_Total_Taxa_Boleto { get; set; }
        double Valor_Desconto_Adiantamento { get; set; }
        double Valor_Recebido { get; set; }
        /// <summary>
        /// idxreaj_rec and grupoidx_rec use the same string code and int group shape as
        /// IdxReaj_pidx and GrupoIdx_pidx in IPlanoIndexadorAnaliseCarteiraDTO.
        /// </summary>
        string idxreaj_rec { get; set; }
        int grupoidx_rec { get; set; }
        /// <summary>
        /// Every date in this contract is a non-nullable DateTime, so none can be left null.
        /// </summary>
        DateTime dtidxparc_rec { get; set; }
        DateTime dtcalreaj_rec { get; set; }
        string amortparc_rec { get; set; }
        DateTime dtjurparc_rec { get; set; }
        string begendparc_rec { get; set; }
        string descr_ctp { get; set; }
        string tiposeguro_rec { get; set; }
        double Total_Desconto_Condicional { get; set; }
        string descr_tv { get; set; }
        /// <summary>
        /// tipo_idx is a byte, so it only holds values from 0 to 255.
        /// </summary>
        byte tipo_idx { get; set; }
        string Descr_idx { get; set; }
    }
}
