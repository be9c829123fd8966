/*
 * Maps a Trinus boleto record: account and wallet codes, barcode, amounts due, paid, discounted,
 * and charged as interest or late fee, due, discharge and pay dates, payment and cancellation
 * flags, and lists of messages and collection instructions. Each Messages entry carries one text.
 * Each Instructions entry carries an instruction code, the number of days after the due date, and
 * whether those days are business days.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class RespostaCobrancaBoletoDigitalTrinus
    {
        public double abatimentAmount { get; set; }
        public string accountNumberCode { get; set; }
        public string accountNumber { get; set; }
        public string accountCheckDigit { get; set; }
        public string accountType { get; set; }
        public string bankBranchCode { get; set; }
        public string bankWalletCode { get; set; }
        public string barcode25InterleavedCode { get; set; }
        public bool cancelled { get; set; }
        public int coreBankingAccountId { get; set; }
        public double documentAmount { get; set; }
        public double documentPayedAmount { get; set; }
        public double discountAmount { get; set; }
        public System.DateTime dischargeDate { get; set; }
        public string erpSystemCodes { get; set; }
        public int financialBatchId { get; set; }
        public int financialRecordId { get; set; }
        public string financialRecordType { get; set; }
        public string financialNumber { get; set; }
        public System.DateTime invoiceDueDate { get; set; }
        public double interestAmount { get; set; }
        public double lateFeeAmount { get; set; }
        /// <summary>
        /// Both lists stay null unless they are assigned.
        /// </summary>
        public List<Messages> messages { get; set; }
        public bool paid { get; set; }
        public string payerName { get; set; }
        public string payerMainRegistrationId { get; set; }
        public System.DateTime paydayDate { get; set; }
        public List<Instructions> instructions { get; set; }
        /// <summary>
        /// Only registrationDate is nullable, so a missing registration date stays null while the
        /// other dates default to DateTime.MinValue.
        /// </summary>
        public System.Nullable<System.DateTime> registrationDate { get; set; }
        public string stateType { get; set; }

    }

    public class Messages
    {
        public string mensagem { get; set; }
    }

    public class Instructions{
        public string codigo_instrucao_cobranca { get; set; }
        public int quantidade_dias_apos_vencimento { get; set; }
        public bool dia_util { get; set; }
    }
}
