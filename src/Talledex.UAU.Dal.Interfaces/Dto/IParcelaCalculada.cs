/*
 * Extends IDataBase with a calculated installment that uses type prefixes (bln, dbl, dtm, lng,
 * str): identifying keys for company, work, sale, installment numbers and type, two calculation
 * dates plus Data_prc, a large block of double amounts and rates, one Cap-prefixed string code per
 * named component, and a status string. It declares only properties.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelaCalculada : IDataBase
    {
        bool blnIndiceData { get; set; }
        bool blnPeriodoAniversContr { get; set; }
        /// <summary>
        /// Every amount and rate here is double, binary floating point; moving values to or from
        /// the decimal amounts in other interfaces of this namespace needs an explicit conversion
        /// and may change the last digits.
        /// </summary>
        double dblDistDescAntecipAVP { get; set; }
        double dblValCorrecao { get; set; }
        double dblValCorrecaoAtr { get; set; }
        double dblValCorrecaoEmb { get; set; }
        double dblValCorrecaoNObrig { get; set; }
        double dblValDescAdiantamento { get; set; }
        double dblValDescImposto { get; set; }
        double dblValDescontoCusta { get; set; }
        double dblValIndice { get; set; }
        double dblValJuroAtraso { get; set; }
        double dblValJurosAtrResiduo { get; set; }
        double dblValJurosParcela { get; set; }
        double dblValJurosReal { get; set; }
        double dblValMulta { get; set; }
        double dblValMultaResiduo { get; set; }
        double dblValorParcela { get; set; }
        double dblValPrincParcela { get; set; }
        double dblValPrincReal { get; set; }
        double dblValResiduo { get; set; }
        double dblValTaxaBoleto { get; set; }
        double dblValTxCorrecao { get; set; }
        double dblValTxCorrecaoAtr { get; set; }
        double dblValTxCorrecaoEmb { get; set; }
        double dblValTxCorrecaoNObrig { get; set; }
        double dblValTxJuroAtra { get; set; }
        double dblValTxJuros { get; set; }
        double dblValTxMulta { get; set; }
        /// <summary>
        /// The three DateTime members are non-nullable, so an unset date cannot be signalled with
        /// null.
        /// </summary>
        DateTime dtmDataCalculo { get; set; }
        DateTime dtmDataVisao { get; set; }
        DateTime Data_prc { get; set; }
        /// <summary>
        /// The lng-prefixed keys are declared as 32-bit int.
        /// </summary>
        int lngEmpresa { get; set; }
        int lngNumParcela { get; set; }
        int lngNumParcelaGeral { get; set; }
        int lngNumVenda { get; set; }
        string strObra { get; set; }
        string strTipo { get; set; }
        /// <summary>
        /// The Cap-prefixed codes are plain strings, one per named component such as Correcao,
        /// Juros or Multa; the interface does not validate them.
        /// </summary>
        string CapCorrecao_Prc { get; set; }
        string CapJuros_Prc { get; set; }
        string Cap_prc { get; set; }
        /// <summary>
        /// NumPcb_prc is the only nullable value-type member here, while
        /// IParcelaCorrecaoDeFinanciamentoDto declares it as a non-nullable int.
        /// </summary>
        int? NumPcb_prc { get; set; }
        string CapMulta_Prc { get; set; }
        string CapJurosAtr_Prc { get; set; }
        string CapCorrecaoAtr_Prc { get; set; }
        string CapDescontoAntec_Prc { get; set; }
        string CapTaxaBol_prc { get; set; }
        string CapDescontoCusta_prc { get; set; }
        string CapAcrescimo_Prc { get; set; }
        string CapDesconto_Prc { get; set; }
        string CapRepasse_Prc { get; set; }
        string CapDescontoCondicional_prc { get; set; }
        string VcpfStatus { get; set; }
    }
}
