/*
 * Sicoob counterpart of the Santander wrapper. It holds one boleto payload behind
 * IBoletoSicoobDigital, plus a DTO for the beneficiary's bank account.
 */
using System;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    /// <summary>
    /// Requisição de registro de boleto
    /// </summary>
    public class SicoobDigitalEmissaoCobranca : IBoletoSicoobDigital
    {
        public IDTOBoletoSicoobDigital boleto { get; set; }

        /// <summary>
        /// Only suppresses finalization; nothing is released.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }

    public class BeneficiarioDTO
    {
        public string cpfCnpj { get; set; }
        public int numeroBanco { get; set; }

        /// <summary>
        /// agencia and conta are strings, so leading zeros survive: "0123" stays "0123", whereas an
        /// int like numeroBanco would hold 123.
        /// </summary>
        [Display(Name = "Número de Agência")]
        public string agencia { get; set; }

        [Display(Name = "Número da Conta")]
        public string conta { get; set; }
    }
}
