/*
 * Result of a registration: a status code, the bank's identifiers, payment codes and file name,
 * plus two StringBuilders that messages and logs can be appended to.
 */
using System.Text;

namespace Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface
{
  public interface IRetorno
  {
    int StatusRegistro { get; set; }
    string CodigoRetorno { get; set; }
    string NossoNumero { get; set; }
    string LinhaDigitavel { get; set; }
    string CodigoBarra { get; set; }
    string URLRetorno { get; set; }
    string NomeArquivo { get; set; }
    StringBuilder Mensagens { get; set; }
    StringBuilder Logs { get; set; }
    string QRCode { get; set; }
  }
}
