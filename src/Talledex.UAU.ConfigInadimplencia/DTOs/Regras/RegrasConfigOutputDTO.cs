/*
 * Concrete counterpart of the rule configuration, without the rule-type code; all three parts
 * start null.
 */
namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegrasConfigOutputDTO
    {
        public RegrasCadastradasOutputDTO RegrasCadastro { get; set; }

        public RegraParticipacaoOutputDTO Participa { get; set; }
        public RegraParticipacaoOutputDTO NaoParticipa { get; set; }
    }
}
