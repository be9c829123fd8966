using System;
using System.Configuration;
using Dradevio.Utils;

namespace Talledex.UAU.Infra.Arquivos.Services
{
    /// <summary>
    /// Storage settings of the host, read from its appSettings on each call: TipoArmazenamento
    /// (Arquivo, Blob or Ftp; disk when absent), ArmazenamentoCaminho, ArmazenamentoConta and
    /// ArmazenamentoSenha.
    /// </summary>
    public class ConfigArmazenamento
    {
        public IConfArmazenamentoArquivo ObterArmazenamentoArquivo()
        {
            var settings = ConfigurationManager.AppSettings;
            var conf = new ConfArmazenamentoArquivo(settings["ArmazenamentoConta"], settings["ArmazenamentoSenha"], settings["ArmazenamentoCaminho"]);

            TipoArmazenamento tipo;
            if (Enum.TryParse(settings["TipoArmazenamento"], true, out tipo))
                conf.Tipo = tipo;

            return conf;
        }
    }
}
