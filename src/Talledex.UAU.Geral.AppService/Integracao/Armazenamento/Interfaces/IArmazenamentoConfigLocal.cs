namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces
{
    /// <summary>
    /// The settings of the local (network folder) storage of attachments. ArquivosService reads
    /// and writes each property as the ConfGeral setting of the same name.
    /// </summary>
    public interface IArmazenamentoConfigLocal
    {
        int IdConfigLocal { get; set; }
        /// <summary>The network folder the attachments are saved to.</summary>
        string WCaminhoFoto { get; set; }
        int TamanhoMaximoUpload { get; set; }
        bool OcultarCaminhoAnexos { get; set; }
        bool UsaCategoriaUpload { get; set; }
        bool UsaCompactarArquivos { get; set; }
        bool UsaUsuarioRedeSalvarAnexos { get; set; }
        bool MostrarPastasSemPermissao { get; set; }
        bool DesativarVisaoAnexos { get; set; }
        bool AbrirArquivosNaOrigem { get; set; }
        bool IsPadrao { get; set; }
    }
}
