/*
 * Holds a boleto beneficiary's identifiers as plain strings: CPF or CNPJ, agency, account, and the
 * account's check digit.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau
{
    public class Beneficiario
    {
        public string cpf_cnpj_beneficiario { get; set; }
        public string agencia_beneficiario { get; set; }
        public string conta_beneficiario { get; set; }
        public string digito_verificador_conta_beneficiario { get; set; }
    }
}
