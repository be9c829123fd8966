/*
 * Address for the outgoing payload; every field is a plain string serialized as written, with no
 * length or format checks here.
 */
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOEnderecoTrinus : IDTOEnderecoTrinus
    {
        public string nome_logradouro { get; set; }
        public string nome_bairro { get; set; }
        public string nome_cidade { get; set; }
        public string sigla_uf { get; set; }
        public string numero_cep { get; set; }
    }
}
