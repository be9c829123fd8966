using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    /// <summary>
    /// Compresses and extracts gzip and zip files in memory.
    /// </summary>
    public interface IUAUCompressZipFiles
    {
        IUAUGzFile GzCompressFile(string fullOriginPathFile, ModoCompactacao modo);
        IUAUGzFile GzCompressFile(byte[] originByteFile, string originFileName, ModoCompactacao modo);
        IUAUGzFile GzCompressFile(MemoryStream originMemoryStreamFile, string originFileName, ModoCompactacao modo);

        IUAUGzFile GzDesCompressFile(string gzPathFile);
        IUAUGzFile GzDesCompressFile(byte[] gzByteFile, string gzFileName);
        IUAUGzFile GzDesCompressFile(MemoryStream gzMemoryStreamFile, string gzFileName);

        IUAUZipFile ZipCompressFiles(string zipFileName, string[] fullOriginPathFiles, ModoCompactacao modo);
        IUAUZipFile ZipCompressFolder(string zipFileName, string folderPath, ModoCompactacao modo);
        IUAUZipFile ZipDesCompressFiles(string zipFileName);
        IUAUZipFile ZipDesCompressFiles(byte[] zipFileArray, string zipFileName);
    }
}
