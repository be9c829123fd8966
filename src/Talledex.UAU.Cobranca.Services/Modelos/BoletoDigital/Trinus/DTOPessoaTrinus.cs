/*
 * Person name plus an interface-typed document block, written from its assigned concrete object.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOPessoaTrinus : IDTOPessoaTrinus
    {
        public string nome_pessoa { get; set; }
        public IDTOTipoPessoaTrinus tipo_pessoa { get; set; }
    }
}
