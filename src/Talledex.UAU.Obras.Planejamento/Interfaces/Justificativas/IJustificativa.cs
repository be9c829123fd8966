/*
 * Declares a lookup of standard justifications filtered by a justification-type byte.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;

namespace Talledex.UAU.Obras.Planejamento.Interfaces.Justificativas
{
    public interface IJustificativa
    {
        IEnumerable<IJustificativaPadraoDTO> ListarJustificativasPadraoPorTipo(byte tipoJustificativa);
    }
}
