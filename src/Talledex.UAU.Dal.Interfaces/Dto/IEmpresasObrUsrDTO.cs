/*
 * Carries the Table attribute naming ObrUsr and extends IDataBase, holding Emp_uo with company
 * description, CGC and trade name.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("ObrUsr")]
    public interface IEmpresasObrUsrDTO : IDataBase
    {
        int Emp_uo { get; set; }
        string Desc_emp { get; set; }
        string CGC_emp { get; set; }
        string NomeFantasia_emp { get; set; }
    }
}
