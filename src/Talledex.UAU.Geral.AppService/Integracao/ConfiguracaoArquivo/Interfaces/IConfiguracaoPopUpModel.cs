namespace Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Interfaces
{
    /// <summary>An option of a choice list: its id and description.</summary>
    public interface IConfiguracaoPopUpModel
    {
        int Id { get; set; }
        string Descricao { get; set; }
    }
}
