namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Item offered for choice: its key (Identificador), code and description.
    /// </summary>
    public interface IObjCodigoDescricao
    {
        int Identificador { get; set; }
        string Codigo { get; set; }
        string Descricao { get; set; }
    }
}
