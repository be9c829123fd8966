/*
 * Declares a single string, NovaConta, on top of IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IContaVinculoLookUpDTO : IDataBase
    {
        string NovaConta { get; set; }
    }
}
