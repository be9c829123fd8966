/*
 * Holds a nullable person code and a name, on IDataBase.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRepresentanteLegalDto : IDataBase
    {
        int? cod_pes { get; set; }
        string nome_pes { get; set; }
    }
}
