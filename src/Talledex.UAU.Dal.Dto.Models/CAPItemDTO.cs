/*
 * Plain pair of code and description strings, with no behaviour.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class CAPItemDTO : ICAPItemDTO
    {
        public string CodCAP { get; set; }
        public string DescCAP { get; set; }
    }
}
