/*
 * Holds two text columns and, unlike its neighbours, carries no Table or key attribute.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface ICategPessoas : IDataBase
    {
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
    }
}
