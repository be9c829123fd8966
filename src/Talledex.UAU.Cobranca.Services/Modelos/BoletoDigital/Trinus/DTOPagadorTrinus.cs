/*
 * Outgoing payer made of an interface-typed person and address; serialization writes whichever
 * concrete objects are assigned.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOPagadorTrinus : IDTOPagadorTrinus
    {
        public IDTOPessoaTrinus pessoa { get; set; }

        public IDTOEnderecoTrinus endereco { get; set; }
    }
}
