using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Company, work, budget, service, item and period together form the key, since a single
    /// company has many schedule rows.
    /// </summary>
    [Table("PlanilhaCronograma")]
    public interface IPlanilhaCronograma : IDataBase
    {
        [Key]
        Int16 Empresa_plm { get; set; }
        [Key]
        string Obra_plm { get; set; }
        [Key]
        int NumOrca_plm { get; set; }
        [Key]
        string Serv_plm { get; set; }
        [Key]
        string Item_plm { get; set; }
        [Key]
        DateTime Periodo_plm { get; set; }
        double Qtde_plm { get; set; }
    }
}
