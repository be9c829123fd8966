/*
 * Declares two read-write strings, CodCategMovFin and DescCategMovFin, with no base interface.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICategoriaMovFinanceiraDTO
    {
        string CodCategMovFin { get; set; }
        string DescCategMovFin { get; set; }
    }
}
