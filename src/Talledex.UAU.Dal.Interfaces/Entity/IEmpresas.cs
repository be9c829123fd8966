/*
 * Maps Empresas rows by code, description and CGC_emp; no property is marked as a key.
 */
using Talledex.UAU.Dal.Dapper.Attributes;



namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Empresas")]
    public interface IEmpresas : IDataBase
    {
        int Codigo_emp { get; set; }

        string Desc_emp { get; set; }

        string CGC_emp { get; set; }
    }
}
