using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    /// <summary>
    /// One slip of PJBank's transaction queries; amounts and dates come as text.
    /// </summary>
    public class RespostaPJBankTransacao : IRetornoBoletoIntermediarioDto
    {
        public string valor { get; set; }
        public string valor_original { get; set; }
        public string valor_pago { get; set; }
        public string valor_liquido { get; set; }
        public string valor_tarifa { get; set; }
        public string nosso_numero { get; set; }
        public string nosso_numero_original { get; set; }
        public string id_unico { get; set; }
        public string id_unico_original { get; set; }
        public string pedido_numero { get; set; }
        public string banco_numero { get; set; }
        public string token_facilitador { get; set; }
        public string data_vencimento { get; set; }
        public string data_pagamento { get; set; }
        public string data_credito { get; set; }
        public string pagador { get; set; }
        public string registro_sistema_bancario { get; set; }
        public string link { get; set; }
        public string link_info { get; set; }
        public string data_registro_sistema_bancario { get; set; }
        public string forma_liquidacao { get; set; }
        public string qrcode { get; set; }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
