/*
 * Compresses and decompresses single files with GZip and groups of files with ZIP, all in memory.
 * The path and byte-array overloads read or wrap their input and hand it to the stream-based
 * method, which does the work. The result object holds both the compressed and the uncompressed
 * bytes with their names. Nothing is written to disk here; callers save results through the
 * returned objects.
 */
using Talledex.UAU.Helpers.Extensoes;
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;

namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    internal class UAUCompressZipFiles : IUAUCompressZipFiles
    {
        public IUAUGzFile GzCompressFile(string fullOriginPathFile, ModoCompactacao modo)
        {
            return GzCompressFile(File.ReadAllBytes(fullOriginPathFile), Path.GetFileName(fullOriginPathFile), modo);
        }

        public IUAUGzFile GzCompressFile(byte[] originByteFile, string originFileName, ModoCompactacao modo)
        {
            return GzCompressFile(new MemoryStream(originByteFile), originFileName, modo);
        }

        public IUAUGzFile GzCompressFile(MemoryStream originMemoryStreamFile, string originFileName, ModoCompactacao modo)
        {
            // Any mode other than OTIMO maps to Fastest.
            CompressionLevel compactacaoModo = (modo == ModoCompactacao.OTIMO) ? CompressionLevel.Optimal : CompressionLevel.Fastest;
            byte[] compressedFileByte = null;
            using (MemoryStream compressedStream = new MemoryStream())
            {
                // leaveOpen is true so that compressedStream can still be read after the GZip
                // stream is finished.
                using (GZipStream gzipStream = new GZipStream(compressedStream, compactacaoModo, true))
                {
                    // CopyTo reads from the stream's current position, so a caller's stream that
                    // has already been read to its end gives an empty compressed file.
                    originMemoryStreamFile.CopyTo(gzipStream);

                    // Closing flushes the remaining compressed data and the GZip footer; reading
                    // the array before this would give an incomplete file.
                    gzipStream.Close();
                    compressedFileByte = compressedStream.ToArray();
                }
            }

            // ToArray returns the whole buffer whatever the position is, so the uncompressed bytes
            // are complete; the result is named after the origin with .gz added, e.g. data.csv
            // becomes data.csv.gz.
            return new UAUGzFile(
                compressedFileByte, originMemoryStreamFile.ToArray(),
                originFileName + ".gz", originFileName);
        }

        public IUAUGzFile GzDesCompressFile(string gzPathFile)
        {
            return GzDesCompressFile(File.ReadAllBytes(gzPathFile), Path.GetFileName(gzPathFile));
        }

        public IUAUGzFile GzDesCompressFile(byte[] gzByteFile, string gzFileName)
        {
            return GzDesCompressFile(new MemoryStream(gzByteFile), gzFileName);
        }

        public IUAUGzFile GzDesCompressFile(MemoryStream gzMemoryStreamFile, string gzFileName)
        {
            // Path.GetExtension keeps the dot, so the comparison is against ".gz", and ToLower
            // means ".GZ" is accepted too.
            string gzFileNameExtension = Path.GetExtension(gzFileName);
            if (gzFileNameExtension.ToLower() != ".gz")
                throw new NotSupportedException("O arquivo para a extração informado, não possui a extenção .gz, extenção não suportada.");

            string originFileName = gzFileName.EndsWithReplace(gzFileNameExtension.Length, "");
            // The name left after the .gz part is removed must still have its own extension;
            // otherwise the input is rejected before any decompression.
            if (string.IsNullOrEmpty(Path.GetExtension(originFileName)))
                throw new ArgumentException("O arquivo para a extração informado, não possui a extenção de origem, arquivo inválido.");

            byte[] originFileNameByte = null;
            using (MemoryStream originStream = new MemoryStream())
            {
                // Without leaveOpen, disposing this GZip stream also closes the input stream.
                using (GZipStream gzipStream = new GZipStream(gzMemoryStreamFile, CompressionMode.Decompress))
                {
                    gzipStream.CopyTo(originStream);
                    gzipStream.Close();
                    originFileNameByte = originStream.ToArray();
                }
            }

            // MemoryStream.ToArray still works on the closed input stream and returns its full
            // contents.
            return new UAUGzFile(
                gzMemoryStreamFile.ToArray(), originFileNameByte,
                gzFileName, originFileName);
        }

        public IUAUZipFile ZipCompressFiles(string zipFileName, string[] fullOriginPathFiles, ModoCompactacao modo)
        {
            CompressionLevel compactacaoModo = (modo == ModoCompactacao.OTIMO) ? CompressionLevel.Optimal : CompressionLevel.Fastest;
            List<UAUFile> compressedFiles = new List<UAUFile>();

            // Every file is read into memory before the archive is built, so a file that cannot be
            // read throws before any entry is written.
            foreach (string fullFilePath in fullOriginPathFiles)
            {
                compressedFiles.Add(new UAUFile(
                    File.ReadAllBytes(fullFilePath),
                    Path.GetFileName(fullFilePath)));
            }

            byte[] zipByteFile = null;
            using (MemoryStream zipMemoryStream = new MemoryStream())
            {
                // The archive writes its central directory when it is disposed, so the bytes are
                // taken only after this block ends; ToArray still works even though disposal
                // closed zipMemoryStream.
                using (ZipArchive archive = new ZipArchive(zipMemoryStream, ZipArchiveMode.Create))
                {
                    foreach (UAUFile originFile in compressedFiles)
                    {
                        using (MemoryStream compressMemoryStream = originFile.UnzippedFile())
                        {
                            using (Stream dataStream = archive.CreateEntry(originFile.UnzippedFileName, compactacaoModo).Open())
                            {
                                compressMemoryStream.CopyTo(dataStream);
                                dataStream.Close();
                                compressMemoryStream.Close();
                            }
                        }
                    }
                }

                zipByteFile = zipMemoryStream.ToArray();
            }

            return new UAUZipFile(zipByteFile, zipFileName, compressedFiles.ToArray());
        }

        public IUAUZipFile ZipCompressFolder(string zipFileName, string folderPath, ModoCompactacao modo)
        {
            // Files from every subfolder are included, but each entry keeps only its file name, so
            // the archive does not keep the folder structure.
            string[] filesOnFolder = Directory.GetFiles(folderPath, "*.*", SearchOption.AllDirectories);
            return ZipCompressFiles(zipFileName, filesOnFolder, modo);
        }

        /// <summary>
        /// Reads the archive from disk and expands every entry into memory; the bytes of the whole
        /// archive are kept alongside the entries.
        /// </summary>
        public IUAUZipFile ZipDesCompressFiles(string zipFileName)
        {
            List<UAUFile> unzipFiles = new List<UAUFile>();
            byte[] zipByteFile = File.ReadAllBytes(zipFileName);
            using (MemoryStream source = new MemoryStream(zipByteFile))
            {
                using (ZipArchive originArchive = new ZipArchive(source, ZipArchiveMode.Read))
                {
                    foreach (ZipArchiveEntry entry in originArchive.Entries)
                    {
                        using (var fileStream = entry.Open())
                        {
                            using (var fileMemoryStream = new MemoryStream())
                            {
                                fileStream.CopyTo(fileMemoryStream);
                                // Entry.Name is the last segment of the entry path, so files are
                                // listed without their folder.
                                unzipFiles.Add(new UAUFile(fileMemoryStream.ToArray(), entry.Name));
                                fileMemoryStream.Close();
                                fileStream.Close();
                            }
                        }
                    }
                }
            }

            return new UAUZipFile(zipByteFile, Path.GetFileName(zipFileName), unzipFiles.ToArray());
        }

        /// <summary>
        /// Works like the path overload but on bytes already in memory; only the file-name part of
        /// zipFileName is kept as the archive name.
        /// </summary>
        public IUAUZipFile ZipDesCompressFiles(byte[] zipFileArray, string zipFileName)
        {
            List<UAUFile> unzipFiles = new List<UAUFile>();
            using (MemoryStream source = new MemoryStream(zipFileArray))
            {
                // A ZipArchive opened without a mode argument is opened in Read mode.
                using (ZipArchive originArchive = new ZipArchive(source))
                {
                    foreach (ZipArchiveEntry entry in originArchive.Entries)
                    {
                        using (var fileStream = entry.Open())
                        {
                            using (var fileMemoryStream = new MemoryStream())
                            {
                                fileStream.CopyTo(fileMemoryStream);
                                unzipFiles.Add(new UAUFile(fileMemoryStream.ToArray(), entry.Name));
                                fileMemoryStream.Close();
                                fileStream.Close();
                            }
                        }
                    }
                }
            }

            return new UAUZipFile(zipFileArray, Path.GetFileName(zipFileName), unzipFiles.ToArray());
        }
    }
}
