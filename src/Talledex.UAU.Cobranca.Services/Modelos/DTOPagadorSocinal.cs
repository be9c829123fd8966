/*
 * Describes the payer of a Socinal boleto through IPagadorBoletoDigital, which is the type
 * DTOBoletoSocinal.pagador holds. Every field is a string, numero and cep included, so values such
 * as leading zeros are kept exactly as given.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOPagadorSocinal : IPagadorBoletoDigital
    {
        public string tipo_de_pessoa { get; set; }

        public string nome { get; set; }

        public string documento_de_identificacao { get; set; }

        public string logradouro { get; set; }

        public string numero { get; set; }

        public string complemento { get; set; }

        public string cidade { get; set; }

        public string estado { get; set; }

        public string cep { get; set; }
    }
}
