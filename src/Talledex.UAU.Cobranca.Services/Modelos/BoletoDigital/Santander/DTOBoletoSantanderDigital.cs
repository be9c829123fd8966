using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander
{
    /// <summary>
    /// Slip sent to the Santander digital collection API, with its payer, discount and Pix key.
    /// </summary>
    public class DTOBoletoSantanderDigital : IDTOBoletoSantanderDigital
    {
        public string environment { get; set; }
        public string nsuCode { get; set; }
        public string nsuDate { get; set; }
        public string covenantCode { get; set; }
        public string bankNumber { get; set; }
        public string clientNumber { get; set; }
        public string dueDate { get; set; }
        public string issueDate { get; set; }
        public string participantCode { get; set; }
        public string nominalValue { get; set; }
        public IPagadorSantanderDigital payer { get; set; }
        public IBeneficiarioFinalSantanderDigital beneficiary { get; set; }
        public string documentKind { get; set; }
        public IDescontoSantanderDigital discount { get; set; }
        public string finePercentage { get; set; }
        public string fineQuantityDays { get; set; }
        public string interestPercentage { get; set; }
        public string deductionValue { get; set; }
        public string protestType { get; set; }
        public string protestQuantityDays { get; set; }
        public string writeOffQuantityDays { get; set; }
        public string paymentType { get; set; }
        public string parcelsQuantity { get; set; }
        public string valueType { get; set; }
        public string minValueOrPercentage { get; set; }
        public string maxValueOrPercentage { get; set; }
        public string iofPercentage { get; set; }
        public IRateioSantanderDigital sharing { get; set; }
        public IChaveSantanderDigital key { get; set; }
        public string txId { get; set; }
        public List<string> messages { get; set; }
        public string barcode { get; set; }
        public string digitableLine { get; set; }
        public string entryDate { get; set; }
        public string qrCodePix { get; set; }
        public string qrCodeUrl { get; set; }

        public class DTOPagadorSantanderDigital : IPagadorSantanderDigital
        {
            public string name { get; set; }
            public string documentType { get; set; }
            public string documentNumber { get; set; }
            public string address { get; set; }
            public string neighborhood { get; set; }
            public string city { get; set; }
            public string state { get; set; }
            public string zipCode { get; set; }
        }

        public class DTODescontoSantanderDigital : IDescontoSantanderDigital
        {
            public string type { get; set; }
            public IParamDescontoSantanderDigital discountOne { get; set; }
        }

        public class DTOParamDescontoSantanderDigital : IParamDescontoSantanderDigital
        {
            public string value { get; set; }
            public string limitDate { get; set; }
        }

        public class DTOChaveSantanderDigital : IChaveSantanderDigital
        {
            public string type { get; set; }
            public string dictKey { get; set; }
        }
    }
}
