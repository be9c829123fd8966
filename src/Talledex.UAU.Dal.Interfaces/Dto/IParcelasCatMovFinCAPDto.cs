/*
 * Extends IDataBase with a record keyed by Tipo_par that carries a description, AtInat_par,
 * registration date and user, category and Cap codes each beside a description string, and a set
 * of bool and byte settings.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasCatMovFinCAPDto : IDataBase
    {
        string Tipo_par { get; set; }
        string Descricao_par { get; set; }
        int AtInat_par { get; set; }
        DateTime? DataCad_par { get; set; }
        string TipoPara_par { get; set; }
        string UsrCad_par { get; set; }
        byte? CategParc_par { get; set; }
        string CategMovFin_par { get; set; }
        string DescricaoCategMovFin { get; set; }
        string Cap_par { get; set; }
        string DescricaoCap { get; set; }
        bool DesconsiderarNoDescQuitacao_par { get; set; }
        bool DesconsiderarNoEnvioPorEmail_par { get; set; }
        bool DesconsiderarNoRateioCobranca_par { get; set; }
        /// <summary>
        /// ForaIRPF_par is bool?, so unlike the plain bool Desconsiderar, Financiamento and
        /// AplicarCurvaObra members it has a third, null state.
        /// </summary>
        bool? ForaIRPF_par { get; set; }
        bool Financiamento_par { get; set; }
        byte? TipoSerie_par { get; set; }
        bool AplicarCurvaObra_par { get; set; }
    }
}
