// The gzip files of 015's file manager, which the attachments' storage (070) writes a compressed attachment as and the
// invoices' XML (066, 062) are kept and read back through.
using System;
using System.Text;
using Talledex.UAU.GerenciadorArquivos;
using Talledex.UAU.GerenciadorArquivos.ZipFiles;
using Xunit;

namespace Backend.Tests
{
    public class GerenciadorArquivosTests
    {
        [Fact]
        public void GzipIsNamedAfterItsFileAndReadBackOnlyFromAGzNameThatKeepsTheFilesExtension()
        {
            var zip = new GerenciadorArquivosFactory().CreateObjectInstance<IUAUCompressZipFiles>();
            var gz = zip.GzCompressFile(Encoding.UTF8.GetBytes("<nota>30800</nota>"), "nota.xml", ModoCompactacao.Basic);
            Assert.Equal("nota.xml.gz", gz.CompressedFileName);

            var volta = zip.GzDesCompressFile(gz.CompressedFileBytes, "NOTA.XML.GZ");
            Assert.Equal("NOTA.XML <nota>30800</nota>", volta.UnzippedFileName + " " + Encoding.UTF8.GetString(volta.UnzippedFileBytes));
            Assert.Throws<NotSupportedException>(() => zip.GzDesCompressFile(gz.CompressedFileBytes, "nota.xml"));
            Assert.Throws<ArgumentException>(() => zip.GzDesCompressFile(gz.CompressedFileBytes, "nota.gz"));
        }
    }
}
