/*
 * Trinus batch request in which payload lists BoletoLote items. Each item pairs a process stage
 * and channel code with one boleto's data. BoletoLote implements IDTOBoletoTrinus, so it also fits
 * TrinusEmissaoCobranca.boleto.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class TrinusEmissaoCobrancaAssincrono : IBoletoTrinus
    {
        public List<BoletoLote> payload { get; set; }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }

    public class BoletoLote : IDTOBoletoTrinus
    {
        public string etapa_processo_boleto { get; set; }
        public string codigo_canal_operacao { get; set; }
        public IDTODadoBoletoTrinus dado_boleto { get; set; }
    }
}
