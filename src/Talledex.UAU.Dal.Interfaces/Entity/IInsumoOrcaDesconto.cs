/*
 * Maps InsumoOrcaDesconto rows, identified by Num_ciod.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("InsumoOrcaDesconto")]
    public interface IInsumoOrcaDesconto : IDataBase
    {
        [Key]
        int Num_ciod { get; set; }

        int NumInsO_ciod { get; set; }

        string InsumoDesc_ciod { get; set; }

        /// <summary>
        /// Porc_ciod is a double, so a value such as 0.1 is held only approximately, unlike the
        /// decimal columns elsewhere.
        /// </summary>
        double Porc_ciod { get; set; }

        string TVenc_ciod { get; set; }

        DateTime DataCad_ciod { get; set; }

        string UsrCad_ciod { get; set; }
    }
}
