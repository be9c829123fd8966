using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    /// <summary>
    /// A gzip file together with the file it holds.
    /// </summary>
    public interface IUAUGzFile : IUAUFile
    {
        string CompressedFileName { get; }
        byte[] CompressedFileBytes { get; }
        MemoryStream CompressedFile();
        string CompressedFileBase64();

        void Save(string folderPath, UAUCompressGzSave option = UAUCompressGzSave.Ambos);
    }
}
