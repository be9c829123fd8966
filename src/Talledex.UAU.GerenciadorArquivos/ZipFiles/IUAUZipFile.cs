using System.Collections.Generic;
using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    /// <summary>
    /// A zip archive together with the files it holds.
    /// </summary>
    public interface IUAUZipFile
    {
        string CompressedFileName { get; }
        byte[] CompressedFileBytes { get; }
        MemoryStream CompressedFile();
        string CompressedFileBase64();

        List<IUAUFile> UnzippedFiles { get; }

        void Save(string folderPath, UAUCompressGzSave option = UAUCompressGzSave.Ambos);
    }
}
