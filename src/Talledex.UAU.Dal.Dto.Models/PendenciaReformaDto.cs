/*
 * Plain holder for a code, a description and a decimal Porcentagem; equality is by reference.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class PendenciaReformaDto : IPendenciaReformaDto
    {
        public string Codigo { get; set; }
        public string Descricao { get; set; }
        public decimal Porcentagem { get; set; }
    }
}
