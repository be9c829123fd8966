/*
 * Carries the result of an intermediary call: success flag, message and error builders, a code and
 * status, and the boleto data returned, such as number, unique id, link, digitable line, bank,
 * base64 file, barcode and QR code.
 */
using System;
using System.Text;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// It extends IDisposable but not IDataBase, so callers are expected to dispose of it.
    /// </summary>
    public interface IResultadoIntermediarioDto : IDisposable
    {
        bool Sucesso { get; set; }
        /// <summary>
        /// Mensagens and NotificacaoDeErros are settable StringBuilder instances that may be
        /// replaced or null.
        /// </summary>
        StringBuilder Mensagens { get; set; }
        StringBuilder NotificacaoDeErros { get; set; }
        int Codigo { get; set; }
        string status { get; set; }
        string nossonumero { get; set; }
        string id_unico { get; set; }
        string linkBoleto { get; set; }
        string linhaDigitavel { get; set; }
        string banco_numero { get; set; }
        string boleto_base64 { get; set; }
        int codigo_intermediario { get; set; }
        string codigo_de_barras { get; set; }
        string qrcode { get; set; }
    }
}
