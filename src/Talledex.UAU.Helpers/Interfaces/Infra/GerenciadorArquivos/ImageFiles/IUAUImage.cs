using System.Drawing;

namespace Talledex.UAU.Interfaces.Infra.GerenciadorArquivos.ImageFiles
{
    /// <summary>
    /// Draws QR codes from a text, as an image or as a Base64 PNG.
    /// </summary>
    public interface IUAUImage
    {
        string CreateQRCodeImagePNGFromTextToBase64(string url, int width, int height, int resolucao = 96);
        Image CreateQRCodeImageFromText(string url, int width, int height, int resolucao = 96);
    }
}
