/*
 * Received-sale header with keys, date, client and seller, and decimal total, fine and interest.
 * Cancellation and assignment dates are nullable, while the correction, anniversary and fee flags
 * are text.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppService.ContasRecebidas

{
    public interface IDadosVenda
    {
        int Num_Vrec { get; set; }
        string Obra_VRec { get; set; }
        int Contrato_VRec { get; set; }
        DateTime Data_VRec { get; set; }
        int Cliente_VRec { get; set; }
        string nome_pes { get; set; }
        string nome_pes1 { get; set; }
        int Vendedor_VRec { get; set; }
        decimal ValorTot_VRec { get; set; }
        decimal Multa_VRec { get; set; }
        decimal Juros_VRec { get; set; }
        string CorrecaoAtr_VRec { get; set; }
        DateTime? DataCancel_Vrec { get; set; }
        DateTime? DataCessao_Vrec { get; set; }
        string AniversarioContr_Vrec { get; set; }
        string CobrarTaxaBol_Vrec { get; set; }
    }
}
