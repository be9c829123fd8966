/*
 * Holds the connection and occurrence settings for one integration: address, port, credentials,
 * system and blocking options.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces
{
    public interface ISPCBoaVistaDTO
    {
        int Num_intc { get; set; }

        /// <summary>
        /// This is a long here, while IdEmpresa is an int in the Brasil and Serasa contracts.
        /// </summary>
        long IdEmpresa { get; set; }

        string Ip { get; set; }

        int Porta { get; set; }

        string Solicitante { get; set; }

        string CodAcesso { get; set; }

        string Senha { get; set; }

        int Sistema { get; set; }

        int? CodOcorrencia { get; set; }

        string DescricaoOcorrencia { get; set; }

        int BloqueioEm { get; set; }

        /// <summary>
        /// This is a string here, where the other contracts use int? for TipoDocumento.
        /// </summary>
        string TipoDocumento { get; set; }
    }
}
