using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// The key is a string and is marked ExplicitKey, since a string cannot be generated
    /// by the database.
    /// </summary>
    [Table("HistoricoPadrao")]
    public interface IHistoricoPadrao : IDataBase
    {
        [ExplicitKey]
        string Codigo_cger { get; set; }

        string Desc_cger { get; set; }

        byte? Anexos_Cger { get; set; }

        string UsrCad_cger { get; set; }

        DateTime DataCad_cger { get; set; }

        byte Tipo_cger { get; set; }
    }

}
