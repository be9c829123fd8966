/*
 * Holds one SPC Boa Vista setup for a company: IP and port, requester, access code and password,
 * system number, optional occurrence, BloqueioEm and a document type. Here IdEmpresa is long and
 * TipoDocumento a string, unlike the int and nullable int used in SPCBrasilDTO.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class SPCBoaVistaDTO : ISPCBoaVistaDTO
    {
        public int Num_intc { get; set; }
        public long IdEmpresa { get; set; }
        public string Ip { get; set; }
        public int Porta { get; set; }
        public string Solicitante { get; set; }
        public string CodAcesso { get; set; }
        public string Senha { get; set; }
        public int Sistema { get; set; }
        public int? CodOcorrencia { get; set; }
        public string DescricaoOcorrencia { get; set; }
        public int BloqueioEm { get; set; }
        public string TipoDocumento { get; set; }

        public SPCBoaVistaDTO()
        {
            /*- Construtor Vazio -*/
        }
    }
}
