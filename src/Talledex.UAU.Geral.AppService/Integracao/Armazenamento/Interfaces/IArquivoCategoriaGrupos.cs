namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces
{
    /// <summary>A group of attachment categories: its number and name.</summary>
    public interface IArquivoCategoriaGrupos
    {
        int Num_acg { get; set; }
        string Nome_acg { get; set; }
    }
}
