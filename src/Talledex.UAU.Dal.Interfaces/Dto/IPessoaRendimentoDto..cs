/*
 * Extends the IPessoas entity contract with two integer properties, rendProcesso and rendFolha.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPessoaRendimentoDto : IPessoas
    {
        int rendProcesso { get; set; }
        int rendFolha { get; set; }
    }
}
