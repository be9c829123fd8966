/*
 * Carries the fields of one Socinal boleto emission and exposes them through IBoletoSocinalDto,
 * with the payer held in pagador as an IPagadorBoletoDigital. Dates are kept as strings, except
 * data_de_vencimento, which is a DateTime. multa is nullable, so an absent fine stays distinct
 * from a zero fine.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOBoletoSocinal : IBoletoSocinalDto
    {
        public string nosso_numero { get; set; }

        public double valor_cobrado { get; set; }

        public string conta { get; set; }

        public string numero_da_carteira { get; set; }

        public string uso_da_empresa { get; set; }

        public IPagadorBoletoDigital pagador { get; set; }

        public double valor_abatimento { get; set; }

        public string tipo_de_juros { get; set; }

        public double juros { get; set; }

        public int tipo_de_multa { get; set; }

        public double? multa { get; set; }

        public string data_de_multa { get; set; }

        public double valor_desconto_1 { get; set; }

        public string desconto_1_ate { get; set; }

        public double valor_desconto_2 { get; set; }

        public string desconto_2_ate { get; set; }

        public double valor_desconto_3 { get; set; }

        public string desconto_3_ate { get; set; }

        public string numero_do_documento { get; set; }

        public string data_de_emissao { get; set; }

        public System.DateTime data_de_vencimento { get; set; }

        public string data_limite_para_pagamento { get; set; }

        public string descricao { get; set; }


        /// <summary>
        /// The type holds no unmanaged resources, so Dispose only suppresses finalization.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
