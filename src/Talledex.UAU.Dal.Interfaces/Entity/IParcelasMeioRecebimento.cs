/*
 * Describes one row of the ParcelasMeioRecebimento table as an IDataBase contract. Num_Pmr is its
 * single Key, and callers set the six data columns, including the registration user and date.
 */
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using System;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParcelasMeioRecebimento")]
    public interface IParcelasMeioRecebimento : IDataBase
    {
        [Key]
        long Num_Pmr { get; set; }
        int NumMdr_Pmr { get; set; }
        string TipoPar_Pmr { get; set; }
        short Empresa_Pmr { get; set; }
        string Obra_Pmr { get; set; }
        string UsrCad_Pmr { get; set; }
        DateTime DataCad_Pmr { get; set; }
    }
}
