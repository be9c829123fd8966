/*
 * Carries the debtor's CPF or CNPJ and name as plain strings, with no format checks here.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    public class DTODevedor : IDevedor
    {
        public string CpfCnpj { get; set; }

        public string Nome { get; set; }
    }
}
