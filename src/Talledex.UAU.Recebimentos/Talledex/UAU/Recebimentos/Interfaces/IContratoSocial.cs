/*
 * Declares one operation that takes no arguments and returns a list of IRepresentanteLegalDto
 * items from the Dal DTO interfaces.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;

namespace Talledex.UAU.Recebimentos.Interfaces
{
    public interface IContratoSocial
    {
        List<IRepresentanteLegalDto> ListarRepresentantesLegais();
    }
}
