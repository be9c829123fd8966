/*
 * Result of a registration attempt. Mensagens and Logs start as empty builders so code can append
 * to them without null checks, and StatusRegistro defaults to 0.
 */
using Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface;
using System.Text;

namespace Talledex.UAU.BoletoRegistroOnLine.Retornos
{
    public class Retorno : IRetorno
    {
        public int StatusRegistro { get; set; }
        public string CodigoRetorno { get; set; }
        public StringBuilder Mensagens { get; set; } = new StringBuilder();
        public StringBuilder Logs { get; set; } = new StringBuilder();
        public string NossoNumero { get; set; }
        public string LinhaDigitavel { get; set; }
        public string CodigoBarra { get; set; }
        public string URLRetorno { get; set; }
        public string NomeArquivo { get; set; }
        public string QRCode { get; set; }
    }
}
