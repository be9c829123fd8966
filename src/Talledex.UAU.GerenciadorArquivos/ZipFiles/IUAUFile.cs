using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    /// <summary>
    /// One plain (uncompressed) file: its name and bytes.
    /// </summary>
    public interface IUAUFile
    {
        string UnzippedFileName { get; }
        byte[] UnzippedFileBytes { get; }
        MemoryStream UnzippedFile();
        string UnzippedFileBase64();
    }
}
