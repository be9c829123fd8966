/*
 * Row shape for an installment type. ListarParcelas<T> lists it, and InserirParcelas and
 * AlterarParcelas receive it.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IParcelas
    {
        string Tipo_par { get; set; }
        string Descricao_par { get; set; }
        /// <summary>
        /// AtInat_par and the Desconsiderar*, ForaIRPF_par, Financiamento_par and
        /// AplicarCurvaObra_par members are int flags rather than bool, so the type does not limit
        /// their values.
        /// </summary>
        int AtInat_par { get; set; }
        /// <summary>
        /// DataCad_par, CategParc_par and TipoSerie_par are nullable and may be left unset.
        /// </summary>
        DateTime? DataCad_par { get; set; }
        string TipoPara_par { get; set; }
        string UsrCad_par { get; set; }
        byte? CategParc_par { get; set; }
        string CategMovFin_par { get; set; }
        string DescricaoCategMovFin { get; set; }
        string Cap_par { get; set; }
        string DescricaoCap { get; set; }
        int DesconsiderarNoDescQuitacao_par { get; set; }
        int DesconsiderarNoEnvioPorEmail_par { get; set; }
        int DesconsiderarNoRateioCobranca_par { get; set; }
        int ForaIRPF_par { get; set; }
        int Financiamento_par { get; set; }
        byte? TipoSerie_par { get; set; }
        int AplicarCurvaObra_par { get; set; }
    }
}
