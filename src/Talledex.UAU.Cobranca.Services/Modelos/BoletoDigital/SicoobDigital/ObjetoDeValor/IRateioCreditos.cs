/*
 * Describes a Sicoob credit split with PascalCase members that match IRateioCreditosSicoobDigital
 * field by field in name and type, apart from casing.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    public interface IRateioCreditos
    {
        int NumeroBanco { get; set; }
        int NumeroAgencia { get; set; }
        int NumeroContaCorrente { get; set; }
        bool ContaPrincipal { get; set; }
        int CodigoTipoValorRateio { get; set; }
        double ValorRateio { get; set; }
        int CodigoTipoCalculoRateio { get; set; }
        string NumeroCpfCnpjTitular { get; set; }
        string NomeTitular { get; set; }
        int CodigoFinalidadeTed { get; set; }
        string CodigoTipoContaDestinoTed { get; set; }
        /// <summary>
        /// quantidadeDiasFloat alone stays in lower camel case, so implementers must declare that
        /// exact name.
        /// </summary>
        int quantidadeDiasFloat { get; set; }
        DateTime DataFloatCredito { get; set; }
    }
}
