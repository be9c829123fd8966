/*
 * Describes one billing pattern: its company, number, description, bank, account and charging
 * settings.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface IPadraoCobrancaDTO
    {
        int Empresa_pcb { get; set; }
        int Num_pcb { get; set; }
        string Descr_pcb { get; set; }
        /// <summary>
        /// Bank numbers here are int, while the installment row stores NumeroBanco_prc as short?.
        /// </summary>
        int NumeroBanco_pcb { get; set; }
        string ContaBanco_pcb { get; set; }
        int BancoCbc_pcb { get; set; }
        int TipoCobrancaCbc_pcb { get; set; }
        string CarteiraCbc_pcb { get; set; }
    }
}
