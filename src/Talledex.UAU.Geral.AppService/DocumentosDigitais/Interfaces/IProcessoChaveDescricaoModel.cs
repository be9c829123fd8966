namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces
{
    /// <summary>
    /// Record of a process offered for signature: the names of its key fields and their values, both joined by " | ".
    /// </summary>
    public interface IProcessoChaveDescricaoModel
    {
        string DescricaoChavesProcesso { get; set; }
        string ValorChavesProcesso { get; set; }
    }
}
