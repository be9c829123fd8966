/*
 * Declares two read-write strings, CodCAP and DescCAP, with no base interface.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICAPItemDTO
    {
        string CodCAP { get; set; }
        string DescCAP { get; set; }
    }
}
