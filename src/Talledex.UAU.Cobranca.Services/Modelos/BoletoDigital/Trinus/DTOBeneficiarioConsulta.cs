/*
 * Beneficiary data shaped for JSON; each JsonProperty pins its key, so renaming a C# property
 * leaves the expected key unchanged and still filled.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOBeneficiarioConsulta
    {
        [JsonProperty(PropertyName = "beneficiario_id")]
        public string beneficiario_id { get; set; }

        [JsonProperty(PropertyName = "nome_cobranca")]
        public string nome_cobranca { get; set; }

        [JsonProperty(PropertyName = "tipo_pessoa")]
        public TipoPessoa tipo_pessoa { get; set; }

        [JsonProperty(PropertyName = "endereco")]
        public Endereco endereco { get; set; }
    }
}
