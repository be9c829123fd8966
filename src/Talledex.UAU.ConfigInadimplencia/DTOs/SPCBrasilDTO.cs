/*
 * Holds one SPC Brasil setup for a company: a URL instead of IP and port, operator and password,
 * optional document type, baixa reason and occurrence codes that stay null when not set, and
 * BloqueioEm.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;

namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    public class SPCBrasilDTO : ISPCBrasilDTO
    {
        public int Num_intc { get; set; }
        public int IdEmpresa { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string URL { get; set; }
        public string Operador { get; set; }
        public string Senha { get; set; }
        public int? TipoDocumento { get; set; }
        public int? MotivoBaixa { get; set; }
        public int? CodOcorrencia { get; set; }
        public string DescricaoOcorrencia { get; set; }
        public int BloqueioEm { get; set; }

        public SPCBrasilDTO()
        {
            /*- Construtor Vazio -*/
        }
    }
}
