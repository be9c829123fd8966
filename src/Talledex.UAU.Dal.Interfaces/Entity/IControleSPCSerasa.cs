/*
 * Maps the ControleSPCSerasa table, keyed by an int Id_cspc that the database generates under the
 * Dapper.Contrib Key convention, with its other columns mostly non-nullable values.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ControleSPCSerasa")]
    public interface IControleSPCSerasa : IDataBase
    {
        [Key]
        int Id_cspc { get; set; }
        short Empresa_cspc { get; set; }
        string Obra_cspc { get; set; }
        int NumVen_cspc { get; set; }
        string TipoPar_cspc { get; set; }
        int NumParc_cspc { get; set; }
        int NumParcGer_cspc { get; set; }
        decimal ValParc_cspc { get; set; }
        /// <summary>
        /// NumInt_cspc and Status_cspc are bytes, which limits each to 0 through 255.
        /// </summary>
        byte NumInt_cspc { get; set; }
        byte Status_cspc { get; set; }
        int IdRegra_cspc { get; set; }
        string UsrCad_cspc { get; set; }
        DateTime DataCad_cspc { get; set; }

    }
}
