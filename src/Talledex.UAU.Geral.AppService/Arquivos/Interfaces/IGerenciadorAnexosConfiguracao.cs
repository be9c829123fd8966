/*
 * Attachment manager contract. It loads storage integration types from an optional integration
 * name, converts raw objects into IAnexo items, returns linked files for an attachment key, checks
 * a file for download and returns the local storage configuration.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IGerenciadorAnexosConfiguracao
    {
        Integracao.Armazenamento.Interfaces.ITipoArmazenamento[] CarregarInformacoesIntegracoes(string integracaoNome = "");
        T[] ConverterAnexo<T>(object[] itensAnexos) where T : class, IAnexo;
        T[] BuscarArquivosVinculados<T>(IAnexo chaveAnexo) where T : class, IArquivoVinculado;
        bool VerificarDownloadArquivo(IArquivoVinculado arquivo);

        T ObterConfiguracaoUsoAnexos<T>() where T : class, Integracao.Armazenamento.Interfaces.IArmazenamentoConfigLocal;
    }
}
