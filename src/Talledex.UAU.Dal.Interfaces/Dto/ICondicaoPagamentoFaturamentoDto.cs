/*
 * Declares an int DiasEmissao, a non-nullable DataEntrega and a nested IJustificativaPadraoDTO
 * reference.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICondicaoPagamentoFaturamentoDto
    {
        int DiasEmissao { get; set; }

        DateTime DataEntrega { get; set; }
        IJustificativaPadraoDTO Justificativa { get; set; }
    }
}
