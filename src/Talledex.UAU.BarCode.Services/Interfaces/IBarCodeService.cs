using System.Collections.Generic;

namespace Talledex.UAU.BarCode.Services.Interfaces
{
    public interface IBarCodeService
    {
        /// <summary>
        /// Decodes QR codes from horizontal strips of each PDF page and returns all texts found.
        /// </summary>
        List<string> ObterQRCodePDFSplit(string caminhoPdf);
        /// <summary>
        /// Returns the first QR code found in the PDF with semicolons replaced by slashes, or null.
        /// </summary>
        string ObterQRCodePDF(string caminhoPdf);

        /// <summary>
        /// Método responsável por identificar o PDF e retornar uma lista de códigos identificados.
        /// </summary>
        /// <param name="caminhoPdf">Caminho do PDF de boleto</param>
        /// <returns>Retorna a lista de códigos de barra</returns>
        List<string> ObterLinhaDigitavelPDF(string caminhoPdf);
    }
}
