/*
 * Flat Sicoob record for one boleto movement or settlement. It holds the barcode, the movement,
 * settlement, credit and due dates, the receiving bank, agency and account numbers, and the title
 * value split into abatement, discount, interest, fee and net amounts.
 */
using System;
using Talledex.UAU.Cobranca.Services.Interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital.ObjetoDeValor
{
    public class RespostaCobrancaBoletoDigitalSicoob
    {
        public string codigoBarras { get; set; }
        /// <summary>
        /// DateTime is a value type, so a date missing from the source stays DateTime.MinValue
        /// rather than null.
        /// </summary>
        public DateTime dataFimMovimento { get; set; }
        public DateTime dataInicioMovimento { get; set; }
        public DateTime dataLiquidacao { get; set; }
        public DateTime dataMovimentoLiquidacao { get; set; }
        public DateTime dataPrevisaoCredito { get; set; }
        public DateTime dataVencimentoTitulo { get; set; }
        public int idTipoOpFinanceira { get; set; }
        public int MyPromodalidadeperty { get; set; }
        /// <summary>
        /// modalidade has no storage of its own and reads and writes MyPromodalidadeperty. Setting
        /// either one changes both, and both are public members carrying the same number.
        /// </summary>
        public int modalidade { get { return MyPromodalidadeperty; } set { MyPromodalidadeperty = value; } }
        public int numeroAgenciaRecebedora { get; set; }
        public int numeroBancoRecebedor { get; set; }
        public int numeroCliente { get; set; }
        public int numeroContaCorrente { get; set; }
        public int numeroContrato { get; set; }
        public int numeroContratoCobranca { get; set; }
        public int numeroTitulo { get; set; }
        public string seuNumero { get; set; }
        public string siglaMovimento { get; set; }
        public string tipoOpFinanceira { get; set; }
        public double valorAbatimento { get; set; }
        public double valorDesconto { get; set; }
        public double valorLiquido { get; set; }
        public double valorMora { get; set; }
        public double valorTarifaMovimento { get; set; }
        public double valorTitulo { get; set; }
    }
}
