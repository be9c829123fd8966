using System;
using System.IO;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Bibliotecas
{
    /// <summary>
    /// Writes text files to disk.
    /// </summary>
    public static class Arquivo
    {
        /// <summary>
        /// Salva um arquivo com o nome especificado na extensão informada.
        /// </summary>
        /// <param name="nomeArquivo">Nome do arquivo. Neste caso não passar a extensão na propriedade nomeArquivo.</param>
        /// <param name="extensao">Extensão do arquivo que será criado.</param>
        /// <param name="caminho">Caminho em que será criado o arquivo.</param>
        /// <param name="conteudo">Conteúdo do arquivo</param>
        public static void Salvar(string nomeArquivo, string extensao, string caminho, string conteudo)
        {
            try
            {
                // Creates the folder, including any missing parent folders, so a first write to a
                // new path works.
                if (!Directory.Exists(caminho))
                {
                    Directory.CreateDirectory(caminho);
                }

                // Guarantees a trailing backslash so that folder and file name are joined
                // correctly.
                if (caminho.Substring(caminho.Length - 1) != @"\")
                {
                    caminho += @"\";
                }

                // Joins name and extension with a dot, so the extension must be given without one.
                // An existing file with the same name is overwritten.
                File.WriteAllText(caminho + nomeArquivo + "." + extensao, conteudo);
            }
            catch (Exception)
            {
                throw;
            }

        }
    }
}
