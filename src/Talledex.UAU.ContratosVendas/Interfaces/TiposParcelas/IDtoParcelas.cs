/*
 * Contract for the rows that IParcelas.ListarParcelas returns: a Tipo_par code with its
 * description, category and Cap codes with their descriptions, registration data and six bool
 * flags.
 */
using System;

namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IDtoParcelas
    {
        string Tipo_par { get; set; }
        string Descricao_par { get; set; }
        int AtInat_par { get; set; }
        /// <summary>
        /// Nullable, like CategParc_par and TipoSerie_par, so readers must handle null instead of
        /// relying on a default value.
        /// </summary>
        Nullable<DateTime> DataCad_par { get; set; }
        string TipoPara_par { get; set; }
        string UsrCad_par { get; set; }
        Nullable<byte> CategParc_par { get; set; }
        string CategMovFin_par { get; set; }
        string DescricaoCategMovFin { get; set; }
        string Cap_par { get; set; }
        string DescricaoCap { get; set; }
        bool DesconsiderarNoDescQuitacao_par { get; set; }
        bool DesconsiderarNoEnvioPorEmail_par { get; set; }
        bool DesconsiderarNoRateioCobranca_par { get; set; }
        bool ForaIRPF_par { get; set; }
        bool Financiamento_par { get; set; }
        Nullable<byte> TipoSerie_par { get; set; }
        bool AplicarCurvaObra_par { get; set; }
    }
}
