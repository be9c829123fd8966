/*
 * Extends ITerminaisPgto with one nested IEstabelecimentoDto reference, settable and not enforced
 * as populated.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ITerminaisPgtoDto : ITerminaisPgto
    {
        /// <summary>
        /// One to many
        /// </summary>
        IEstabelecimentoDto Estabelecimento { get; set; }
    }
}
