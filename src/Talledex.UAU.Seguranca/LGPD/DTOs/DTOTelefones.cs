/*
 * Carries one phone of a person: number, area code, extension and a type code.
 */
using UAU.Common;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOTelefones
    {
        public string Fone_tel { get; set; }
        public string Ddd_tel { get; set; }
        public string Ram_tel { get; set; }

        /// <summary>
        /// Type codes run from 0 to 8; 0, the int default, reads as Residencial.
        /// </summary>
        [Values(0, "0 - Residencial")]
        [Values(1, "1 - Comercial")]
        [Values(2, "2 - Celular")]
        [Values(3, "3 - Recado")]
        [Values(4, "4 - Fax")]
        [Values(5, "5 - Bip")]
        [Values(6, "6 - Telex")]
        [Values(7, "7 - Outros")]
        [Values(8, "8 - Fone/Fax")]
        public int Tipo_tel { get; set; }
    }
}
