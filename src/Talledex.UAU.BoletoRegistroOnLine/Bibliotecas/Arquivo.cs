/*
 * Builds each file path by joining the folder, the name and an extension, creating the folder
 * first, then writes either an XDocument as indented XML or a string as text.
 */
using System.Xml;
using System.Xml.Linq;
using System.IO;

namespace Talledex.UAU.BoletoRegistroOnLine.Bibliotecas
{
    /// <summary>
    /// Writes files, creating the folder first; caminho is expected to name a directory.
    /// </summary>
    public static class Arquivo
    {
        public static void SalvarXML(string nomeArquivo, string caminho, XDocument xml)
        {
            try
            {
                XmlWriterSettings x = new XmlWriterSettings
                {
                    Indent = true
                };
                // The folder named by caminho is created along with any missing parents.
                if (!Directory.Exists(caminho))
                {
                    Directory.CreateDirectory(caminho);
                }
                // A backslash is appended only when missing, so "C:\dados" and "lote" give
                // "C:\dados\lote.xml".
                if (caminho.Substring(caminho.Length - 1) != "\\") caminho += "\\";
                // An existing file with the same name is overwritten.
                using (XmlWriter writer = XmlWriter.Create(caminho + nomeArquivo + ".xml", x))
                {
                    xml.Save(writer);
                }
            }
            catch (System.Exception)
            {
                // The rethrow keeps the original stack trace, so any IO error reaches the caller
                // unchanged.
                throw;
            }

        }

        /// <summary>
        /// extensao is passed without its dot, because one is inserted between the name and the
        /// extension.
        /// </summary>
        public static void Salvar(string nomeArquivo, string extensao, string caminho, string conteudo)
        {
            try
            {
                if (!Directory.Exists(caminho))
                {
                    Directory.CreateDirectory(caminho);
                }
                if (caminho.Substring(caminho.Length - 1) != "\\") caminho += "\\";

                // WriteAllText replaces any existing file and writes UTF-8 with no byte order
                // mark.
                System.IO.File.WriteAllText(caminho + nomeArquivo + "." + extensao, conteudo);
            }
            catch (System.Exception)
            {
                throw;
            }

        }
    }
}
