/*
 * Prepares files for a certificate workflow. A named subfolder of the user's temp directory is
 * created on demand, and a fixed-name .crt file inside it receives the supplied text. A static
 * helper switches process-wide HTTP settings to TLS 1.2. CriarPastaTemporariaArmazenarCertificado
 * returns the folder path that CriarArquivoCRT expects as localizacao.
 */
using System;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;

namespace Talledex.UAU.Cobranca.Services.Tools
{
    public class CertificadoCSR
    {
        /// <summary>
        /// Cria pasta temporaria para armazenamento de certificado
        /// </summary>
        /// <param name="nomePasta">criaçao de pasta temporaria</param>
        /// <returns></returns>
        public string CriarPastaTemporariaArmazenarCertificado(string nomePasta)
        {
            try
            {
                // Path.GetTempPath gives the current user's temporary folder. nomePasta is
                // combined under it and created only if absent, so repeated calls with the same
                // name return the same path.
                var localizacaoTemp = Path.Combine(CriarPastaCertificados(), nomePasta);
                if (!Directory.Exists(localizacaoTemp))
                {
                    Directory.CreateDirectory(localizacaoTemp);
                }
                return localizacaoTemp;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Cria pasta temporaria de certificados do sistema operacional
        /// </summary>
        /// <returns></returns>
        private string CriarPastaCertificados()
        {
            try
            {
                string tempPath = Path.GetTempPath();
                if (!Directory.Exists(tempPath))
                {
                    Directory.CreateDirectory(tempPath);
                }
                return tempPath;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Cria Arquivo .crt temporario para armazenar certificado cliente
        /// </summary>
        /// <param name="localizacao"></param>
        /// <param name="beginRequest"></param>
        /// <returns></returns>
        public string CriarArquivoCRT(string localizacao, string beginRequest)
        {
            try
            {
                string nomeArquivo = "ARQUIVO_CERTIFICADO.crt";
                nomeArquivo = Path.Combine(localizacao, nomeArquivo);

                // The file is written only when it does not exist yet, so a later call for the
                // same folder keeps the earlier content and ignores beginRequest.
                if (!File.Exists(nomeArquivo))
                {
                    // Create the file.
                    File.Create(nomeArquivo).Close();
                    File.WriteAllText(nomeArquivo, beginRequest);
                }

                return nomeArquivo;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public static void SetaProtocolosSeguranca()
        {
            // These are the same process-wide ServicePointManager settings the consent service
            // applies, and every later HTTP call in the process uses them.
            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }
    }
}
