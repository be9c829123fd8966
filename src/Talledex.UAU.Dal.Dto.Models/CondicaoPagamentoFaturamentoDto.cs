/*
 * Plain holder for an int, a DateTime and an IJustificativaPadraoDTO reference, all assigned by
 * callers with no validation.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class CondicaoPagamentoFaturamentoDto : ICondicaoPagamentoFaturamentoDto
    {
        public int DiasEmissao { get; set; }
        public DateTime DataEntrega { get; set; }
        public IJustificativaPadraoDTO Justificativa { get; set; }
    }
}
