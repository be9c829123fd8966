/*
 * Maps rows of the RedutorSocial table, whose name differs from the interface, keyed by Num_rs.
 * Each row carries a start date, three required decimal values, and a registration user and date.
 */
using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RedutorSocial")]
    public interface IRedutoresBaseCalculo : IDataBase
    {
        [Key]
        int Num_rs { get; set; }
        DateTime DataInicio_rs { get; set; }
        Decimal ValorImovelNovo_rs { get; set; }
        Decimal ValorLoteResidencial_rs { get; set; }
        Decimal ValorAluguel_rs { get; set; }
        string UsrCad_rs { get; set; }
        DateTime DataCad_rs { get; set; }
    }
}
