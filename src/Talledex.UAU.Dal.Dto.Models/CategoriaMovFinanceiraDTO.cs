/*
 * Plain code-and-description pair of strings; both stay null until assigned.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class CategoriaMovFinanceiraDTO : ICategoriaMovFinanceiraDTO
    {
        public string CodCategMovFin { get; set; }
        public string DescCategMovFin { get; set; }
    }
}
