/*
 * Holds a code and a description as strings.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ITiposParcelasDTO
    {
        string codigo { get; set; }
        string descricao { get; set; }
    }

}
