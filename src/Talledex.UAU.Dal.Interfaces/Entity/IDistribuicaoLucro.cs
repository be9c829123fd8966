/*
 * Maps the DistribuicaoLucro table, keyed by an int Id_dl that the database generates under the
 * Dapper.Contrib Key convention.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucro")]
    public interface IDistribuicaoLucro : IDataBase
    {
        [Key]
        int Id_dl { get; set; }
        byte TipoContrato_dl { get; set; }
        /// <summary>
        /// Empresa_dl is short? and Obra_dl a string, so a row may leave both unset, whereas
        /// TipoContrato_dl above is a required byte.
        /// </summary>
        short? Empresa_dl { get; set; }
        string Obra_dl { get; set; }
        string ItemProc_dl { get; set; }
        string ItemSI_dl { get; set; }
        string HistProcPag_dl { get; set; }
        string HistTransf_dl { get; set; }
        string UsrCad_dl { get; set; }
        DateTime DataCad_dl { get; set; }
        string CapDebito_dl { get; set; }
        string CategMovFin_dl { get; set; }
        int? NumContratoEspecial_dl { get; set; }
        /// <summary>
        /// Non-nullable bool, so every row stores true or false here.
        /// </summary>
        bool GerarDocFiscalAutomatico_dl { get; set; }
    }
}
