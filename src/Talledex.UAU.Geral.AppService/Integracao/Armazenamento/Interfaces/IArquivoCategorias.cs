namespace Talledex.UAU.Geral.AppService.Integracao.Armazenamento.Interfaces
{
    /// <summary>An attachment category: its number, name and the number of its group.</summary>
    public interface IArquivoCategorias
    {
        int Num_arc { get; set; }
        string Nome_arc { get; set; }
        int NumGru_arc { get; set; }
    }
}
