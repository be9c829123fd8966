/*
 * Maps the CurvaObraPercentual table as settable column properties on an IDataBase-derived
 * contract, with Percent_cop held as decimal.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("CurvaObraPercentual")]
    public interface IConstructionCurvePercent : IDataBase
    {
        /// <summary>
        /// Key, not ExplicitKey, so under the Dapper.Contrib convention the database generates
        /// Id_cop on insert.
        /// </summary>
        [Key]
        int Id_cop { get; set; }
        int Empresa_cop { get; set; }
        string Obra_cop { get; set; }
        DateTime Mes_cop { get; set; }
        decimal Percent_cop { get; set; }
        DateTime DataCad_cop { get; set; }
        string UsrCad_cop { get; set; }

    }
}
