/*
 * Single Trinus emission, made of a request wrapper around one IDTOBoletoTrinus and a response
 * model. The response echoes the channel, operator and process stage along with the beneficiary
 * and boleto data.
 */
using System;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class TrinusEmissaoCobranca : IBoletoTrinus
    {
        public IDTOBoletoTrinus boleto { get; set; }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }

    public class RespostaTrinusEmissaoCobranca
    {
        [Display(Name = "Código do Canal de Operação")]
        public string codigo_canal_operacao { get; set; }

        [Display(Name = "Código do Operador")]
        public string codigo_operador { get; set; }

        [Display(Name = "Etapa do Processo do Boleto")]
        public string etapa_processo_boleto { get; set; }

        public Beneficiario beneficiario { get; set; }
        /// <summary>
        /// Typed as the concrete DadoBoleto, so a deserializer can construct it directly without
        /// extra type information.
        /// </summary>
        public DadoBoleto dado_boleto { get; set; }
    }
}
