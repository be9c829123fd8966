/*
 * Represents one GZip file as its compressed and uncompressed bytes and names, and writes either
 * or both into a folder.
 */
using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    internal class UAUGzFile : UAUCompositFile, IUAUGzFile
    {
        public UAUGzFile(byte[] pFileCompress, byte[] pFileUnzip,
            string pFileCompressName, string pFileUnzipName) : base(pFileCompress, pFileUnzip, pFileCompressName, pFileUnzipName)
        {
        }

        public void Save(string folderPath, UAUCompressGzSave option = UAUCompressGzSave.Ambos)
        {

            // Only Compactado and Unzip write a single file; Ambos and any other value go to the
            // default case, which calls Save once with each, writing the .gz first and then the
            // original, overwriting files that have the same names.
            switch (option)
            {
                case UAUCompressGzSave.Compactado:
                    File.WriteAllBytes(Path.Combine(folderPath, CompressedFileName), CompressedFileBytes);
                    break;
                case UAUCompressGzSave.Unzip:
                    File.WriteAllBytes(Path.Combine(folderPath, UnzippedFileName), UnzippedFileBytes);
                    break;
                default:
                    Save(folderPath, UAUCompressGzSave.Compactado);
                    Save(folderPath, UAUCompressGzSave.Unzip);
                    break;
            }
        }
    }
}
