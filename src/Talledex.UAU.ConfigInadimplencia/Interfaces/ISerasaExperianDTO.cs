/*
 * Holds one integration's settings for a company: notice type, nature, occurrence, write-off
 * reason and the block flag.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface ISerasaExperianDTO
    {
        int Num_intc { get; set; }

        int IdEmpresa { get; set; }

        string DescricaoEmpresa { get; set; }

        /// <summary>
        /// This is an int? here, but TipoComunicado in IInadimplenciaDTO is a byte?, so copying it
        /// across needs a range check.
        /// </summary>
        int? TipoComunicado { get; set; }

        int? Natureza { get; set; }

        int? CodOcorrencia { get; set; }

        string OcorrenciaDesc { get; set; }

        int AplicarBloqueio { get; set; }

        int? MotivoBaixa { get; set; }
    }
}
