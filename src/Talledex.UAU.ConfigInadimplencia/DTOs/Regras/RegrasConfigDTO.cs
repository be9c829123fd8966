/*
 * Combines a signed rule-type code with the participating and non-participating groups and the
 * registered rules, all held through interfaces.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegrasConfigDTO : IRegrasConfigDTO
    {
        public sbyte TipoRegra { get; set; }

        public IRegraParticipacaoDTO Participa { get; set; }
        public IRegraParticipacaoDTO NaoParticipa { get; set; }
        public IRegrasCadastradasDTO RegrasCadastro { get; set; }
    }
}
