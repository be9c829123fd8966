/*
 * Declares reads of IRetornoDadosPadraoCobrancaDto sequences for a short empresa, narrowed by an
 * int numPadraoCobranca or not narrowed.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRetornoDadosPadraoCobrancaService
    {
        IEnumerable<IRetornoDadosPadraoCobrancaDto> BuscarPadraoDeCobranca(short empresa, int numPadraoCobranca);
        IEnumerable<IRetornoDadosPadraoCobrancaDto> BuscarPadroesDeCobranca(short empresa);
    }
}
