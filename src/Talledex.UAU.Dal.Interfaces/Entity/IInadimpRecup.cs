/*
 * Maps InadimpRecup rows, identified by Num_iep, tying an installment of a sale to a status.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{

    [Table("InadimpRecup")]
    public interface IInadimpRecup : IDataBase
    {
        [Key]
        int Num_iep { get; set; }

        short Empresa_iep { get; set; }

        string Obra_iep { get; set; }

        int NumVend_iep { get; set; }

        int NumParc_iep { get; set; }

        /// <summary>
        /// TipoPrc_iep is a string.
        /// </summary>
        string TipoPrc_iep { get; set; }

        int NumParcGer_iep { get; set; }

        DateTime DataCad_iep { get; set; }

        string UsrCad_iep { get; set; }

        /// <summary>
        /// Status_iep is an int.
        /// </summary>
        int Status_iep { get; set; }
    }
}
