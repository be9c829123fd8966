using System.Collections.Generic;
using System.IO;

namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    /// <summary>
    /// E-mail request; NomeEArquivos maps an attachment name to its content, so each name can
    /// appear only once.
    /// </summary>
    public interface IEnviarEmail
    {
        string Remetente { get; set; }
        string Destinatario { get; set; }
        string EmailDestinatario { get; set; }
        /// <summary>
        /// Uses the global:: qualifier to reach a namespace outside Talledex that has the same
        /// trailing name.
        /// </summary>
        global::UAU.Geral.AppService.Arquivos.Interfaces.IPadraoEmail PadraoEmail { get; set; }
        bool CopiaOculta { get; set; }
        string TextoCopiaOculta { get; set; }
        string Assunto { get; set; }
        string nomeAnexo { get; set; }
        string corpoEmail { get; set; }
        int tipoAnexo { get; set; }
        int tipoEnvio { get; set; }
        bool confirmarRecebimento { get; set; }
        bool confirmarLeitura { get; set; }
        Dictionary<string, MemoryStream> NomeEArquivos { get; set; }
    }
}
