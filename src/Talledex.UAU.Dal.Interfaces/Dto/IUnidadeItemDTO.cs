/*
 * Pairs a unit code with its description as two strings, and does not extend IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IUnidadeItemDTO
    {
        string CodUnidade { get; set; }
        string DescUnidade { get; set; }
    }
}
