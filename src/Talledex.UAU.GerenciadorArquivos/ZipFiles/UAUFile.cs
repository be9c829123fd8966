/*
 * Holds an uncompressed file's name and bytes, and hands them out either as Base64 text or as a
 * new MemoryStream over the stored array on each call.
 */
using System;
using System.IO;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    internal class UAUFile : IUAUFile
    {
        public UAUFile(byte[] pFileUnzip, string pFileUnzipName)
        {
            UnzippedFileBytes = pFileUnzip;
            UnzippedFileName = pFileUnzipName;
        }

        public string UnzippedFileName { get; }
        public byte[] UnzippedFileBytes { get; }
        public MemoryStream UnzippedFile()
        {
            return new MemoryStream(UnzippedFileBytes);
        }
        public string UnzippedFileBase64()
        {
            return Convert.ToBase64String(UnzippedFileBytes);
        }
    }
}
