/*
 * Holds a Codigo and Descricao text pair with no logic.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class InsumosGeralPopUpDTO : IInsumosGeralPopUpDTO
    {
        public string Codigo { get; set; }
        public string Descricao { get; set; }
    }
}
