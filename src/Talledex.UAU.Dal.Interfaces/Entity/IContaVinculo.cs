/*
 * Maps the ContaVinculo table, keyed by a long Id_cv that the database generates under the
 * Dapper.Contrib Key convention.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ContaVinculo")]
    public interface IContaVinculo : IDataBase
    {
        [Key]
        long Id_cv { get; set; }
        int Empresa_cv { get; set; }
        int Banco_cv { get; set; }
        string Conta_cv { get; set; }
        string NovaConta_cv { get; set; }
        byte Status_cv { get; set; }
        string UsrCad_cv { get; set; }
        DateTime DataCad_cv { get; set; }
        string UsrExc_cv { get; set; }
        /// <summary>
        /// Nullable, unlike DataCad_cv, so a row may lack this date; UsrExc_cv is a string and may
        /// be null as well.
        /// </summary>
        DateTime? DataExc_cv { get; set; }

    }
}
