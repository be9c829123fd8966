/*
 * Carries three settings for processing collection returns through IConfigRetornoCobrancaDto:
 * GerarAcrescimoOuControle is a single byte and the other two are flags.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOConfigRetornoCobranca : IConfigRetornoCobrancaDto
    {
        public byte GerarAcrescimoOuControle { get; set; }
        public bool ValidarAlcadaAutomaticamente { get; set; }
        public bool CancelarRecebimentoDescontoMaiorQueAlcada { get; set; }
    }
}
