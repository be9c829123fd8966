/*
 * Adds a compressed name and byte array to the uncompressed name-and-bytes pair, and exposes the
 * compressed data as a stream or as Base64 text; each stream call wraps the same stored array in a
 * new MemoryStream.
 */
using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    internal class UAUCompositFile : UAUFile
    {
        public UAUCompositFile(byte[] pFileCompress, byte[] pFileUnzip,
            string pFileCompressName, string pFileUnzipName) : base(pFileUnzip, pFileUnzipName)
        {
            CompressedFileBytes = pFileCompress;
            CompressedFileName = pFileCompressName;
        }

        public byte[] CompressedFileBytes { get; }
        public MemoryStream CompressedFile()
        {
            return new MemoryStream(CompressedFileBytes);
        }

        public string CompressedFileName { get; }
        public string CompressedFileBase64()
        {
            return System.Convert.ToBase64String(CompressedFileBytes);
        }
    }
}
