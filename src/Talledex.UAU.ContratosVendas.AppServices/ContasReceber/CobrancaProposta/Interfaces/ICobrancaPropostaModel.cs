/*
 * Declares the properties of one installment row in a collection proposal, with no behaviour of
 * its own. The properties cover company, work and sale keys, installment numbers, due and extended
 * dates, and discount, fine, interest, readjustment and fee amounts. They also hold client, status
 * and type fields and ordering values. Amounts are double, so sums of them can carry binary
 * rounding.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber.CobrancaProposta.Interfaces
{
    public interface ICobrancaPropostaModel
    {
        short Empresa_prc { get; set; }
        string Obra_Prc { get; set; }
        int Num_Ven { get; set; }
        int NumParc_Prc { get; set; }
        double ValDescontoTotal { get; set; }
        double ValDescontoGeral { get; set; }
        double ValorMulta { get; set; }
        double vlrJurosAtraso { get; set; }
        double ValDescAntecipAplicado { get; set; }
        double ValDescAntecipMaximo { get; set; }
        DateTime Data_Prc { get; set; }
        DateTime DataPror_Prc { get; set; }
        double ValorReaj { get; set; }
        double Valor_Prc { get; set; }
        double ValorResiduo_Prc { get; set; }
        int Cliente_Prc { get; set; }
        string nome_pes { get; set; }
        int Status_Prc { get; set; }
        string IntExt_Ven { get; set; }
        int Origem_Prc { get; set; }
        string Tipo_Prc { get; set; }
        int EmBanco_Prc { get; set; }
        int NumParcGer_Prc { get; set; }
        double vlrTxBoleto { get; set; }
        double ValorTaxaBol_Prc { get; set; }
        int OrigemCusta_prc { get; set; }
        double Desconto_Ven { get; set; }
        int Atividade_ven { get; set; }
        /// <summary>
        /// The only nullable date here, so implementers and readers must allow a missing value.
        /// </summary>
        DateTime? DataIniPeriodoAluguel_prc { get; set; }
        double TotalParcela { get; set; }
        string Descricao_par { get; set; }
        int NumPcb_prc { get; set; }
        bool DesconsiderarNoDescQuitacao_par { get; set; }
        bool TemIdxData_reaj { get; set; }
        int NumPcbAvulso_obr { get; set; }
        DateTime DtJurParc_Prc { get; set; }
        int Ordenacao { get; set; }
        double Multa_reaj { get; set; }
        double Juros_reaj { get; set; }
        DateTime DataCalculoParcela { get; set; }
        int Bookmark { get; set; }
        string DescTipoParcela { get; set; }
        /// <summary>
        /// Declared as byte rather than bool, unlike the two bool flags above.
        /// </summary>
        byte TermoReserva_pven { get; set; }
    }
}
