/*
 * Trinus beneficiary model holding an id and billing name, a TipoPessoa with the person's
 * documents, and an Endereco that DadoBoleto reuses for payer and guarantor.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class Beneficiario
    {
        public string beneficiario_id { get; set; }
        public string nome_cobranca { get; set; }
        public TipoPessoa tipo_pessoa { get; set; }
        public Endereco endereco { get; set; }
    }

    public class Endereco
    {
        public string nome_logradouro { get; set; }
        public string nome_bairro { get; set; }
        public string nome_cidade { get; set; }
        public string sigla_uf { get; set; }
        public string numero_cep { get; set; }
    }

    /// <summary>
    /// Keeps CNPJ and CPF fields side by side with codigo_tipo_pessoa, and none of these types ties
    /// the code to which field is filled.
    /// </summary>
    public class TipoPessoa
    {
        public string codigo_tipo_pessoa { get; set; }
        public string numero_cadastro_nacional_pessoa_juridica { get; set; }
        public string numero_cadastro_nacional_pessoa_fisica { get; set; }
    }
}
