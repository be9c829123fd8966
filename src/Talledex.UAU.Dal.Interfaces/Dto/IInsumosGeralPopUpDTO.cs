/*
 * Minimal pop-up row with only a string code and description.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IInsumosGeralPopUpDTO
    {
        string Codigo { get; set; }
        string Descricao { get; set; }
    }
}
