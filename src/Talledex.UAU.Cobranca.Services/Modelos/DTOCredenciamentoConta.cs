/*
 * Identifies the account to accredit through its company, billing pattern and digital intermediary
 * codes.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOCredenciamentoConta : ICredenciamentoContaDto
    {
        public short Empresa { get; set; }
        public int PadraoCobranca { get; set; }
        public short IntermediarioDigital { get; set; }
    }
}
