/*
 * Read-write contract for one record handled by IPlanejamentoDeObraService, mixing an int key,
 * codes, descriptions, two optional dates, audit fields, an optional month byte and a flag.
 */
using System;

namespace Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface
{
    public interface IPlanejamentoDeObraModel
    {
        int Num_ivh { get; set; }
        string CodCifHCM_ivh { get; set; }
        string CodInsPL_ivh { get; set; }
        /// <summary>
        /// Both of these dates are nullable, so either one can be left unset.
        /// </summary>
        Nullable<DateTime> DtInicio_ivh { get; set; }
        Nullable<DateTime> DtFim_ivh { get; set; }
        Nullable<short> Empresa_ivh { get; set; }
        string DescricaoEmpresa { get; set; }
        string Obra_ivh { get; set; }
        string DescricaoObra { get; set; }
        string UsrAlteracao_ivh { get; set; }
        /// <summary>
        /// Unlike the two dates above, this one is not nullable, so an implementation must always
        /// hold a value.
        /// </summary>
        DateTime DtAlteracao_ivh { get; set; }
        string EstCargoHCM_ivh { get; set; }
        string CodCargoHCM_ivh { get; set; }
        byte? MesPlanejado_ivh { get; set; }
        bool ReplanejarAutomatico_ivh { get; set; }
    }
}
