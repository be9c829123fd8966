/*
 * Carries a unit as a code string and a description string.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class UnidadeItemDTO : IUnidadeItemDTO
    {
		public string CodUnidade { get; set; }
		public string DescUnidade { get; set; }
    }
}
