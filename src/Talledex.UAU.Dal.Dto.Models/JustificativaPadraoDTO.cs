/*
 * Flat record of one standard justification: its number, a byte type with that type's description,
 * the justification text and notes. It has no behavior.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class JustificativaPadraoDTO : IJustificativaPadraoDTO
    {
        public int NumJustificativa { get; set; }
        public byte TipoJustificativa { get; set; }
        public string DescTipoJustificativa { get; set; }
        public string DescJustificativa { get; set; }
        public string Observacoes { get; set; }
    }
}
