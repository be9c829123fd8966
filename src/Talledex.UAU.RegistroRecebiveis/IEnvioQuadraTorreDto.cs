/*
 * Defines the block/tower payload for a project: its identifier, use, unit and floor counts,
 * expected, deadline and actual occupancy-permit dates, launch date, total and detailed work
 * progress with its base date, bank domicile, valuation and idSpe. Counts and progress are strings
 * like every other field.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    /// <summary>
    /// DTO de quadra/torre para realizar a requisição na CERC
    /// </summary>
    public interface IEnvioQuadraTorreDto
    {
        string tipoOperacao { get; set; }
        string referenciaExternaProjeto { get; set; }
        string identificadorQuadraTorre { get; set; }
        string uso { get; set; }
        string unidadesTotalQuadraTorre { get; set; }
        string numeroPavimentos { get; set; }
        string dataHabiteSePrevista { get; set; }
        string dataHabiteSePrevistaPrazo { get; set; }
        string dataHabiteSeReal { get; set; }
        string dataLancamento { get; set; }
        string evolucaoObraTotal { get; set; }
        string evolucaoObraDetalhada { get; set; }
        string dataBaseEvolucaoObra { get; set; }
        string domicilioBancario { get; set; }
        string avaliacao { get; set; }
        string idSpe { get; set; }
    }
}
