using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Only Empresa_plm is marked as key, though a single company has many schedule rows.
    /// </summary>
    [Table("PlanilhaCronograma")]
    public interface IPlanilhaCronograma : IDataBase
    {
        [Key]
        Int16 Empresa_plm { get; set; }
        string Obra_plm { get; set; }
        int NumOrca_plm { get; set; }
        string Serv_plm { get; set; }
        string Item_plm { get; set; }
        DateTime Periodo_plm { get; set; }
        double Qtde_plm { get; set; }
    }
}
