using Dradevio.Utils;

namespace Talledex.UAU.Infra.Arquivos.Services
{
    /// <summary>
    /// Builds the storage backend that the settings name: disk, Azure blob or FTP.
    /// </summary>
    public class ArmazenamentoFactory
    {
        private readonly IConfArmazenamentoArquivo conf;

        public ArmazenamentoFactory(IConfArmazenamentoArquivo conf)
        {
            this.conf = conf;
        }

        public IArmazenamento RetornaTipoArmazenamento()
        {
            switch (conf.Tipo)
            {
                case TipoArmazenamento.Blob:
                    return new ArmazenamentoAzure(conf);
                case TipoArmazenamento.Ftp:
                    return new ArmazenamentoFTP(conf);
                default:
                    return new ArmazenamentoSistemaArquivo(conf);
            }
        }
    }
}
