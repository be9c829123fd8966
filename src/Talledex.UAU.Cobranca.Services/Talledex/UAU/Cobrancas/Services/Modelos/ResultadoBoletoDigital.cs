/*
 * Result of a digital bank slip operation exposed through IResultadoBoletoDigital, with fields
 * named as in bank responses that cover identifiers, payment codes, account and wallet data, due
 * date, charged amount, settlement and status, plus optional PIX info. Only the two StringBuilder
 * logs are created up front, so every other reference field, pixInfo included, starts null.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using System;
using System.Text;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class ResultadoBoletoDigital : IResultadoBoletoDigital, IDisposable
    {
        public bool Sucesso { get; set; }

        public StringBuilder Mensagens { get; set; }

        public StringBuilder NotificacaoDeErros { get; set; }

        public int Codigo { get; set; }

        public int StatusCode { get; set; }

        public string nossonumero { get; set; }

        public int id_unico { get; set; }

        public string id_hash { get; set; }

        public string linkBoleto { get; set; }

        public string linhaDigitavel { get; set; }

        public string banco_numero { get; set; }

        public string boleto_base64 { get; set; }

        public int codigo_intermediario { get; set; }

        public string codigo_de_barras { get; set; }

        /// <summary>
        /// criado_em is a string while atualizado_em is a DateTime, so the two timestamps need
        /// different handling, and an unset atualizado_em reads as DateTime.MinValue.
        /// </summary>
        public string criado_em { get; set; }

        public DateTime atualizado_em { get; set; }

        public string agencia { get; set; }

        public string conta { get; set; }

        public string digito_da_conta { get; set; }

        public string codigo_da_carteira { get; set; }

        public string numero_da_carteira { get; set; }

        /// <summary>
        /// The due date is also kept as text, not as a DateTime.
        /// </summary>
        public string data_de_vencimento { get; set; }

        public double valor_cobrado { get; set; }

        public string campo_livre { get; set; }

        public string msg { get; set; }

        public int id_baixa { get; set; }

        public string status { get; set; }

        public string slipID_consulta { get; set; }

        public IDTOPixInfo pixInfo { get; set; }

        public string codigoNSU { get; set; }

        public ResultadoBoletoDigital()
        {
            Mensagens = new StringBuilder();
            NotificacaoDeErros = new StringBuilder();
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
