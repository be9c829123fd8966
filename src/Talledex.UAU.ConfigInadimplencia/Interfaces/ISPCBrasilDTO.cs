/*
 * Holds one integration's settings for a company: URL, operator credentials, document type,
 * write-off reason, occurrence code and description, and the block setting.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface ISPCBrasilDTO
    {
        int Num_intc { get; set; }

        int IdEmpresa { get; set; }

        string DescricaoEmpresa { get; set; }

        string URL { get; set; }

        string Operador { get; set; }

        string Senha { get; set; }

        int? TipoDocumento { get; set; }

        int? MotivoBaixa { get; set; }

        int? CodOcorrencia { get; set; }

        string DescricaoOcorrencia { get; set; }

        /// <summary>
        /// This is a non-nullable int, while the matching AplicarBloqueio in IInadimplenciaDTO is a
        /// byte.
        /// </summary>
        int BloqueioEm { get; set; }
    }
}
