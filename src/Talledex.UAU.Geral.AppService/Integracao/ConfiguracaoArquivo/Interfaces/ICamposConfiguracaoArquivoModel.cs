namespace Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Interfaces
{
    /// <summary>A field of a file layout: the ERP field, the file field, its position and control.</summary>
    public interface ICamposConfiguracaoArquivoModel
    {
        string CampoUau { get; set; }
        string CampoArquivo { get; set; }
        string Posicao { get; set; }
        string Controle { get; set; }
    }
}
