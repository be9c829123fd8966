namespace Talledex.UAU.Geral.AppService.Integracao.Bancario.Interfaces
{
    /// <summary>
    /// A bank integrated with the system (number and name) or one of its billing standards (number
    /// and wallet).
    /// </summary>
    public interface IBancario
    {
        short Numero_banco { get; set; }
        string Nome_banco { get; set; }
        int Num_pcb { get; set; }
        string Carteiracbc_pcb { get; set; }
    }
}
