/*
 * Holds one Serasa Experian setup per company with no endpoint or credentials, only optional
 * communication, nature, occurrence and baixa codes that are null when unset, plus AplicarBloqueio
 * as a plain int.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class SerasaExperianDTO : ISerasaExperianDTO
    {
        public int Num_intc { get; set; }
        public int IdEmpresa { get; set; }
        public string DescricaoEmpresa { get; set; }
        public int? TipoComunicado { get; set; }
        public int? Natureza { get; set; }
        public int? CodOcorrencia { get; set; }
        public string OcorrenciaDesc { get; set; }
        public int AplicarBloqueio { get; set; }
        public int? MotivoBaixa { get; set; }

        public SerasaExperianDTO()
        {
            /*- Construtor vazio -*/
        }
    }
}
