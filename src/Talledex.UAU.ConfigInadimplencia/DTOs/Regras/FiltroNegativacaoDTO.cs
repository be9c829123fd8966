/*
 * Bundles every criterion for one filtering pass: the rule record and titular, day thresholds, an
 * overdue-parcel count, destination flags, inclusion switches and the status choices Ativos,
 * Baixados and BaixadosManualmente.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class FiltroNegativacaoDTO : Interfaces.Regras.IFiltroNegativacaoDTO
    {
        public IRegrasInadimplenciaDTO Regra { get; set; }
        public string EmpresaObra { get; set; }
        public bool TitularPrincipal { get; set; }
        public bool Avalista { get; set; }
        public ITitularDTO Titular { get; set; }
        /// <summary>
        /// Nothing in the class ties a numeric value to the toggle of similar name or checks that
        /// an Inicio value is at most its Fim, so AtrasoNaNDiasInicio 30 with AtrasoNaNDiasFim 10
        /// is stored exactly as given.
        /// </summary>
        public int AtrasoNouMaisDias { get; set; }
        public int AtrasoNaNDiasInicio { get; set; }
        public int AtrasoNaNDiasFim { get; set; }
        public int MaiorAtrasoNaNDiasInicio { get; set; }
        public int MaiorAtrasoNaNDiasFim { get; set; }
        public int QtdeParcelasAtrasadas { get; set; }
        public bool SPCBoaVista { get; set; }
        public bool SPCBrasil { get; set; }
        public bool NaoBuscaCustas { get; set; }
        public bool NaoBuscaMenores { get; set; }
        public bool BuscaSomenteParcelasRecebidas { get; set; }
        public bool NaoFiltrarRecebidasParcial { get; set; }
        public byte EnviadoPara { get; set; }
        public bool toggleAtrasoNouMaisDias { get; set; }
        public bool toggleAtrasoNaNDias { get; set; }
        public bool toggleMaiorAtrasoNaNDias { get; set; }
        public bool toggleQtdeParcelasAtrasadas { get; set; }
        public bool Ativos { get; set; }
        public bool Baixados { get; set; }
        public bool BaixadosManualmente { get; set; }

    }
}
