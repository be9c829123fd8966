/*
 * Maps table Parcelas keyed by the explicit string Tipo_par, so a row is identified by text rather
 * than a number, matching the string TipoPar properties in other entities here.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Parcelas")]
    public interface IParcelas : IDataBase
    {
        [ExplicitKey]
        string Tipo_par { get; set; }
        string Descricao_par { get; set; }
        byte AtInat_par { get; set; }
        DateTime? DataCad_par { get; set; }
        string TipoPara_par { get; set; }
        string UsrCad_par { get; set; }
        /// <summary>
        /// CategParc_par, ForaIRPF_par and TipoSerie_par are nullable and so have a no-value state,
        /// while the other bool columns are strictly true or false.
        /// </summary>
        byte? CategParc_par { get; set; }
        bool? ForaIRPF_par { get; set; }
        bool DesconsiderarNoDescQuitacao_par { get; set; }
        bool DesconsiderarNoEnvioPorEmail_par { get; set; }
        bool DesconsiderarNoRateioCobranca_par { get; set; }
        string CategMovFin_par { get; set; }
        bool Financiamento_par { get; set; }
        string Cap_par { get; set; }
        byte? TipoSerie_par { get; set; }
        bool AplicarCurvaObra_par { get; set; }
    }
}
