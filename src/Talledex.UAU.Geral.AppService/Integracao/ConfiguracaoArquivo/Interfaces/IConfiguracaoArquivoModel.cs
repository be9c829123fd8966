namespace Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Interfaces
{
    /// <summary>A structure type a file layout can be configured for: its code, module and screen.</summary>
    public interface IConfiguracaoArquivoModel
    {
        int Codigo { get; set; }
        string Modulo { get; set; }
        string Tela { get; set; }
    }
}
