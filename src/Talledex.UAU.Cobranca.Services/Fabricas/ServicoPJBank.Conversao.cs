using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public partial class ServicoPJBank
    {
        /// <summary>
        /// Converts the paid slips returned by the intermediary into the common charge answer:
        /// the order number is the slip id, the payment date is the movement date and the credit
        /// date the reconciliation date. Slips without a payment date are left out.
        /// </summary>
        public List<RespostaCobrancaBoletoDigital> ConverterBoletosIntermediarioPagoEmRespostaCobranca(IEnumerable<IRetornoBoletoIntermediarioDto> boletoPagos)
        {
            var respostas = new List<RespostaCobrancaBoletoDigital>();
            if (boletoPagos == null)
                return respostas;

            foreach (var boleto in boletoPagos.Where(x => !string.IsNullOrEmpty(x.data_pagamento)))
            {
                var resposta = new RespostaCobrancaBoletoDigital();
                resposta.boleto_id = long.TryParse(boleto.pedido_numero, out long boletoId) ? boletoId : 0;
                resposta.nosso_numero = boleto.nosso_numero;
                resposta.valor_liquido = boleto.valor_liquido.FormatarStringParaDouble();
                resposta.data_de_movimentacao = boleto.data_pagamento.FormatarStringParaDatetimePJBank();
                if (!string.IsNullOrEmpty(boleto.data_credito))
                    resposta.data_conciliacao = boleto.data_credito.FormatarStringParaDatetimePJBank();
                resposta.banco = int.TryParse(boleto.banco_numero, out int banco) ? banco : 0;
                respostas.Add(resposta);
            }

            return respostas;
        }
    }
}
