/*
 * Adds two integers, rendProcesso and rendFolha, to Pessoas; equality is whatever Pessoas defines.
 */
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class PessoaRendimentoDto : Pessoas, IPessoaRendimentoDto
    {
        public int rendProcesso { get; set; }
        public int rendFolha { get; set; }

    }
}
