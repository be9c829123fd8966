/*
 * Carries one phone of a prospect: number, area code, extension, and a type code held as text.
 */
using System;

namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOProspectTelefones : IDisposable
    {
        public int NumProsp_ptl { get; set; }

        public String Fone_ptl { get; set; }
        public String DDD_ptl { get; set; }
        public String Ramal_ptl { get; set; }

        [UAU.Common.Values(0, "0 - Residencial")]
        [UAU.Common.Values(1, "1 - Comercial")]
        [UAU.Common.Values(2, "2 - Celular")]
        [UAU.Common.Values(3, "3 - Recado")]
        [UAU.Common.Values(4, "4 - Fax")]
        [UAU.Common.Values(5, "5 - Bip")]
        [UAU.Common.Values(6, "6 - Telex")]
        [UAU.Common.Values(7, "7 - Outros")]
        [UAU.Common.Values(8, "8 - Fone/Fax")]
        public string Tipo_ptl { get; set; }

        /// <summary>
        /// Releases nothing; it only suppresses finalization, which lets instances sit in using
        /// blocks.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
