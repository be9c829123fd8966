/*
 * Describes one address of a prospect: street, district, city, state and postal code as text, plus
 * numeric city, district and street keys and a company code and name.
 */
using Talledex.UAU.Helpers;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOProspectEndereco
    {
        public int NumPpt_pend { get; set; }
        public byte Tipo_pend { get; set; }
        public string Endereco_pend { get; set; }
        public string Bairro_pend { get; set; }
        public string Cidade_pend { get; set; }
        public string UF_pend { get; set; }
        public string CEP_pend { get; set; }
        public string NumEnd_pend { get; set; }
        public string ComplEndereco_pend { get; set; }
        public string ReferEnd_pend { get; set; }

        /// <summary>
        /// Proprio_pend is a byte flag, 1 for Sim and 0 for Não; TipoEndEmp_pend below uses the
        /// codes 0 to 2.
        /// </summary>
        [Values(1, "1 - Sim")]
        [Values(0, "0 - Não")]
        public byte Proprio_pend { get; set; }
        public int NumCid_pend { get; set; }
        public int NumBrr_pend { get; set; }
        public int NumLogr_pend { get; set; }
        public int CodEmp_pend { get; set; }
        public string NomeEmp_pend { get; set; }

        [Values(0, "0 - Principal")]
        [Values(1, "1 - Cobrança")]
        [Values(2, "2 - Comercial")]
        public byte TipoEndEmp_pend { get; set; }
    }
}
