/*
 * Declares two reads: all legal representatives, and the partner names for one special contract
 * given empresa and numContrato.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Dal.Interfaces.Dto;
    using System.Collections.Generic;

    public interface IContratoSocialService
    {
        IEnumerable<IRepresentanteLegalDto> ListarRepresentantesLegais();
        IEnumerable<string> ListarSociosContratoEspecial(short empresa, int numContrato);
    }
}
