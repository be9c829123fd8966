/*
 * Gathers the criteria for picking installments. They are: a rule and a company or project string,
 * which party roles to include, three delay windows and an overdue count, destination flags, fetch
 * exclusions, and the Ativos, Baixados and BaixadosManualmente status filters.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras
{
    public interface IFiltroNegativacaoDTO
    {
        IRegrasInadimplenciaDTO Regra { get; set; }  
        string EmpresaObra { get; set; }  
        bool TitularPrincipal { get; set; }  
        bool Avalista { get; set; }  
        ITitularDTO Titular { get; set; }  
        int AtrasoNouMaisDias { get; set; }  
        /// <summary>
        /// The start and end values are independent ints; nothing here forces the start to be at or
        /// below the end.
        /// </summary>
        int AtrasoNaNDiasInicio { get; set; }  
        int AtrasoNaNDiasFim { get; set; }  
        int MaiorAtrasoNaNDiasInicio { get; set; }  
        int MaiorAtrasoNaNDiasFim { get; set; }  
        int QtdeParcelasAtrasadas { get; set; }  
        bool SPCBoaVista { get; set; }  
        bool SPCBrasil { get; set; }  
        bool NaoBuscaCustas { get; set; }  
        bool NaoBuscaMenores { get; set; }  
        bool BuscaSomenteParcelasRecebidas { get; set; }  
        bool NaoFiltrarRecebidasParcial { get; set; }  
        /// <summary>
        /// This is a byte here, whereas the proxy's send method takes an int enviadoPara and the
        /// installment row stores an Int16.
        /// </summary>
        byte EnviadoPara { get; set; }  
        /// <summary>
        /// Each toggle shares its name with a numeric criterion above, such as AtrasoNouMaisDias.
        /// Only the name links the two, so whatever consumes the filter decides whether a number
        /// counts when its toggle is off.
        /// </summary>
        bool toggleAtrasoNouMaisDias { get; set; }  
        bool toggleAtrasoNaNDias { get; set; }  
        bool toggleMaiorAtrasoNaNDias { get; set; }  
        bool toggleQtdeParcelasAtrasadas { get; set; }      
        bool Ativos { get; set; }      
        bool Baixados { get; set; }  
        bool BaixadosManualmente { get; set; }

    }
}
