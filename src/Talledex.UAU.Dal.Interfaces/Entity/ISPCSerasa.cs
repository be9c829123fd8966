/*
 * Describes an SPCSerasa row over IDataBase, keyed by the int Num_spc, identifying a contract
 * installment by company, work, sale, type and numbers, with its decimal value, due date, person,
 * status and settlement audit.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("SPCSerasa")]
    public interface ISPCSerasa : IDataBase
    {
        [Key]
        int Num_spc { get; set; }
        short Empresa_spc { get; set; }
        string Obra_spc { get; set; }
        int NumVen_spc { get; set; }
        string TipoPar_spc { get; set; }
        int NumParc_spc { get; set; }
        int NumParcGer_spc { get; set; }
        decimal ValParc_spc { get; set; }
        string UsrCad_spc { get; set; }
        int CodPes_spc { get; set; }
        DateTime DataCad_spc { get; set; }
        byte Status_spc { get; set; }
        string UsrBaixa_spc { get; set; }
        /// <summary>
        /// The settlement date is nullable while DataVenc_spc is not, so an open record has a due
        /// date but no settlement date.
        /// </summary>
        DateTime? DataBaixa_spc { get; set; }
        DateTime DataVenc_spc { get; set; }
        byte EnviadoPara_spc { get; set; }
        byte NovoIdContrato_spc { get; set; }
    }
}
