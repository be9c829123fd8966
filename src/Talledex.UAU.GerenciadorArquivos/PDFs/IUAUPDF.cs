using System.Collections.Generic;
using System.Drawing;

namespace Talledex.UAU.GerenciadorArquivos.PDFs
{
    /// <summary>
    /// PDF documents: the pages of a file as images, and the documents UAU generates.
    /// </summary>
    public interface IUAUPDF
    {
        List<Bitmap> ObterImagemPDF(string caminhoPdf);

        string ObterPDFConsentimentoAnaliseCarteira(string empresa, string cnpj, string cidade);
    }
}
