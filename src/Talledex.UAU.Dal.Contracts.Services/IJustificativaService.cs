/*
 * Declares one query returning standard justification DTOs filtered by a byte type.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IJustificativaService
    {
        IEnumerable<IJustificativaPadraoDTO> ListarJustificativasPadraoPorTipo(byte tipoJustificativa);
    }
}
