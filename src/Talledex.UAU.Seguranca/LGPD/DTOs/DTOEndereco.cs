/*
 * Carries one address of a person: street, number, complement, reference point, district, city,
 * state and postal code, plus ownership and purpose codes.
 */
using UAU.Common;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOEndereco
    {
        public string Endereco_pend { get; set; }

        public string Bairro_pend { get; set; }

        public string Cidade_pend { get; set; }

        public string UF_pend { get; set; }

        public string CEP_pend { get; set; }

        public string NumEnd_pend { get; set; }

        public string ComplEndereco_pend { get; set; }

        public string ReferEnd_pend { get; set; }

        [Values(1, "1 - Sim")]
        [Values(0, "0 - Não")]
        public byte Proprio_pend { get; set; }

        /// <summary>
        /// 0 marks the main address, 1 billing and 2 commercial.
        /// </summary>
        [Values(0, "0 - Principal")]
        [Values(1, "1 - Cobrança")]
        [Values(2, "2 - Comercial")]
        public byte Tipo_pend { get; set; }
    }
}
