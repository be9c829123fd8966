/*
 * Row shape extending IDataBase pairing company code and description with an obra code and
 * description, a CGC and tipo_erh.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IEmpresaDto: IDataBase
    {
        int codigo_emp { get; set; }

        string obra_emp { get; set; }

        string descr_obr { get; set; }

        string desc_emp { get; set; }

        string cgc_emp { get; set; }

        string tipo_erh { get; set; }
    }
}
