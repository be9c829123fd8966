/*
 * Settable holder pairing a key made of Empresa, Obra and Requisicao with a set of boolean flags
 * and a type name; it has no logic, so callers read each flag directly.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ConfigImpressaoRequisicaoDto : IConfigImpressaoRequisicaoDto
    {
        public short Empresa { get; set; }
        
        public string Obra { get; set; }
        
        public int Requisicao { get; set; }
        
        /// <summary>
        /// Every bool flag defaults to false, so an unconfigured instance has every option off.
        /// </summary>
        public bool ExibirServicoItens { get; set; }
        
        public bool ExibirCodigoItem { get; set; }
        
        public bool ExibirPercentualIPI { get; set; }
        
        public bool ExibirValorIPI { get;set; }
        
        public bool ExibirPercentualICMS { get;set; }
        
        public bool ExibirValorICMS { get; set; }
        
        public bool ExibirTotalSemIPI { get; set; }
        
        public bool ExibirUnitarioSemIPI { get; set; }
        
        public bool RequisicaoServico { get; set; }
        
        public string NomeTipo { get; set; }
    }
}
