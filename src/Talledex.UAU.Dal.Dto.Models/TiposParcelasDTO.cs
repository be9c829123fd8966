/*
 * Carries an installment type as a code string and a description string.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class TiposParcelasDTO : ITiposParcelasDTO
    {
		public string codigo { get; set; }
		public string descricao { get; set; }
		
    }
}
