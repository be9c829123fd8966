/*
 * Bundles one rule configuration: its type, the inclusion and exclusion criteria, and the
 * registered lines.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras
{
    public interface IRegrasConfigDTO
    {
        /// <summary>
        /// This is an sbyte here, while TipoRegra in IRegrasInadimplenciaDTO is a byte.
        /// </summary>
        sbyte TipoRegra { get; set; }
        IRegraParticipacaoDTO Participa { get; set; }
        IRegraParticipacaoDTO NaoParticipa { get; set; }
        IRegrasCadastradasDTO RegrasCadastro { get; set; }
    }
}
