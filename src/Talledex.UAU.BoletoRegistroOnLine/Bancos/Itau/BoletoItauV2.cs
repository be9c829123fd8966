/*
 * Holds a boleto payload with a process stage, an operation channel code, and beneficiary and
 * boleto data. BoletoItauV2Data wraps it under a data property, and each nested object starts
 * non-null.
 */
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau
{
    public class BoletoItauV2
    {
        public string etapa_processo_boleto { get; set; }
        public string codigo_canal_operacao { get; set; }
        public BeneficiarioV2 beneficiario { get; set; } = new BeneficiarioV2();
        public Dado_boleto dado_boleto { get; set; } = new Dado_boleto();
    }

    public class BoletoItauV2Data
    {
        public BoletoItauV2 data { get; set; } = new BoletoItauV2();
    }
}
