/*
 * Maps a row of the Pendencia table as an IDataBase contract. QuemR_Pen, QdoL_pen and Num_pen are
 * each marked ExplicitKey, so a row is identified only by all three values together.
 */
using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Pendencia")]
    public interface IPendencia : IDataBase
    {
        [ExplicitKey]
        string QuemR_Pen { get; set; }
        [ExplicitKey]
        DateTime QdoL_pen { get; set; }
        [ExplicitKey]
        Int16 Num_pen { get; set; }
        string Desc_pen { get; set; }
        string QuemL_pen { get; set; }
        /// <summary>
        /// QdoR_pen, DtPrev_pen and the other DateTime columns here are non-nullable, so an unset
        /// value reads as DateTime.MinValue rather than null.
        /// </summary>
        DateTime QdoR_pen { get; set; }
        DateTime DtPrev_pen { get; set; }
        byte Status_pen { get; set; }
        byte ComEmail_pen { get; set; }
        string NumDoc_pen { get; set; }
        Int16 Empresa_pen { get; set; }
        DateTime DtAviso_pen { get; set; }
        DateTime HrAviso_pen { get; set; }
        string CodCateg_pen { get; set; }
        string Obs_pen { get; set; }
        DateTime DataAtivacao_pen { get; set; }
    }
}
