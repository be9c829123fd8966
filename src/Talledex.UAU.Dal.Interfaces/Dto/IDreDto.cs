/*
 * Row shape extending IDataBase with company, obra, item, payment date, CAP and the Desc_cger
 * description, using upper-case names.
 */
using System;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDreDto : IDataBase
    {
        int EMPRESA { get; set; }

        string OBRA { get; set; }

        string ITEM { get; set; }

        DateTime DATA_PAGAMENTO { get; set; }

        string CAP { get; set; }

        string Desc_cger { get; set; }
    }
}
