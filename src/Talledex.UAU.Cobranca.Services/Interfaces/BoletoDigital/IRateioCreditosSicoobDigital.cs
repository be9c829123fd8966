/*
 * Describes one Sicoob credit split target: bank, branch and account as ints, split type and
 * value, holder data and TED codes. Because those numbers are ints, any leading zeros are not
 * kept. Unlike the boleto's string dates, dataFloatCredito is a DateTime.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IRateioCreditosSicoobDigital
    {
        int numeroBanco { get; set; }
        int numeroAgencia { get; set; }
        int numeroContaCorrente { get; set; }
        bool contaPrincipal { get; set; }
        int codigoTipoValorRateio { get; set; }
        double valorRateio { get; set; }
        int codigoTipoCalculoRateio { get; set; }
        string numeroCpfCnpjTitular { get; set; }
        string nomeTitular { get; set; }
        int codigoFinalidadeTed { get; set; }
        string codigoTipoContaDestinoTed { get; set; }
        int quantidadeDiasFloat { get; set; }
        DateTime dataFloatCredito { get; set; }
    }
}
