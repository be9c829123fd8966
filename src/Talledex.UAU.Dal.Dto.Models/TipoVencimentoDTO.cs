/*
 * Carries a due-date type as a code string and a description string.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class TipoVencimentoDTO : ITipoVencimentoDTO
    {
		public string cod_tv { get; set; }
		public string descr_tv { get; set; }
		
    }
}
