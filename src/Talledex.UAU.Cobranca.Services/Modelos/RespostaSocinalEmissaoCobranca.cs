/*
 * Holds the Socinal reply to a boleto emission: identifiers, barcode and typed line, account and
 * wallet data, amount, status and any error message. criado_em and data_de_vencimento are strings
 * while atualizado_em is a DateTime, so only atualizado_em is held as a date.
 */
using System;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class RespostaSocinalEmissaoCobranca
    {
        public int id { get; set; }

        public string criado_em { get; set; }

        public DateTime atualizado_em { get; set; }

        public string codigo_de_barras { get; set; }

        public string linha_digitavel { get; set; }

        public string agencia { get; set; }

        public string conta { get; set; }

        public string digito_da_conta { get; set; }

        public string codigo_da_carteira { get; set; }

        public string numero_da_carteira { get; set; }

        public string nosso_numero { get; set; }

        public string data_de_vencimento { get; set; }

        public double valor_cobrado { get; set; }

        public string uso_da_empresa { get; set; }

        public string status { get; set; }

        public string mensagem_de_erro { get; set; }

        public int id_baixa { get; set; }
    }
}
