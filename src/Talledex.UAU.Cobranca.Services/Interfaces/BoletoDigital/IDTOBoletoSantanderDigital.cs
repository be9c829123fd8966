/*
 * Carries one Santander digital boleto as mostly string fields, so dates, amounts, percentages and
 * day counts are kept as text. Payer, beneficiary, discount, sharing and Pix key are nested
 * interfaces, and the free-text lines are a list.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital
{
    /// <summary>
    /// DTO do boleto Santander Digital.
    /// </summary>
    public interface IDTOBoletoSantanderDigital
    {
        #region Propriedade

        string environment { get; set; }

        string nsuCode { get; set; }

        string nsuDate { get; set; }

        string covenantCode { get; set; }

        string bankNumber { get; set; }

        string clientNumber { get; set; }

        string dueDate { get; set; }

        string issueDate { get; set; }

        string participantCode { get; set; }

        /// <summary>
        /// The amount is text, so its decimal format is set by whoever fills it in.
        /// </summary>
        string nominalValue { get; set; }

        IPagadorSantanderDigital payer { get; set; }

        IBeneficiarioFinalSantanderDigital beneficiary { get; set; }

        string documentKind { get; set; }

        /// <summary>
        /// Holds a type and a single discountOne entry, so only one discount slot can be expressed.
        /// </summary>
        IDescontoSantanderDigital discount { get; set; }

        string finePercentage { get; set; }

        string fineQuantityDays { get; set; }

        string interestPercentage { get; set; }

        string deductionValue { get; set; }

        string protestType { get; set; }

        string protestQuantityDays { get; set; }

        string writeOffQuantityDays { get; set; }

        string paymentType { get; set; }

        string parcelsQuantity { get; set; }

        string valueType { get; set; }

        string minValueOrPercentage { get; set; }

        string maxValueOrPercentage { get; set; }

        string iofPercentage { get; set; }

        IRateioSantanderDigital sharing { get; set; }

        IChaveSantanderDigital key { get; set; }

        string txId { get; set; }

        /// <summary>
        /// The interface does not create the list, so an implementation may leave it null.
        /// </summary>
        List<string> messages { get; set; }

        string barcode { get; set; }

        string digitableLine { get; set; }

        string entryDate { get; set; }

        string qrCodePix { get; set; }

        string qrCodeUrl { get; set; }

        #endregion
    }
}
