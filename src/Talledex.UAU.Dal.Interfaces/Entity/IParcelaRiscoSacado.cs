/*
 * Declares the shape of table ParcelaRiscoSacado keyed by Id_prs; like IParametroCobranca it
 * carries a table attribute but does not extend IDataBase.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParcelaRiscoSacado")]
    public interface IParcelaRiscoSacado
    {
        [Key]
        int Id_prs { get; set; }
        short Empresa_prs { get; set; }
        string Obra_prs { get; set; }
        int NumProc_prs { get; set; }
        /// <summary>
        /// NumParc_prs is a short, so it holds only −32,768 to 32,767.
        /// </summary>
        short NumParc_prs { get; set; }
        int IdCrs_prs { get; set; }
        int CodPesOperacao_prs { get; set; }
        string UsrCad_prs { get; set; }
        string DataCad_prs { get; set; }
        byte StatusEnvio_prs { get; set; }
        DateTime DtProrrogacao_prs { get; set; }
        DateTime? DtAlongada_prs { get; set; }
        string TipoChqProc_prs { get; set; }
        string TipopagParcProc_prs { get; set; }
        /// <summary>
        /// StatusBoletoProc_prs is byte? while StatusEnvio_prs is byte, so only the former can hold
        /// no value.
        /// </summary>
        byte? StatusBoletoProc_prs { get; set; }
        string TipoChqProcNovo_prs { get; set; }
        string TrackingId_prs { get; set; }
    }
}
