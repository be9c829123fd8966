/*
 * Top-level outgoing boleto request, plus the person-type and discount pieces nested inside it.
 * The JsonProperty attributes on the first two members only pin names equal to the property names,
 * and dado_boleto goes out under its own name.
 */
using System.Collections.Generic;
using Newtonsoft.Json;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;


namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTOBoletoTrinus : IDTOBoletoTrinus
    {

        [JsonProperty("etapa_processo_boleto")]
        public string etapa_processo_boleto { get; set; }

        [JsonProperty("codigo_canal_operacao")]
        public string codigo_canal_operacao { get; set; }

        public IDTODadoBoletoTrinus dado_boleto { get; set; }
    }

    public class DTOTipoPessoaTrinus : IDTOTipoPessoaTrinus
    {
        public string codigo_tipo_pessoa { get; set; }
        public string numero_cadastro_nacional_pessoa_fisica { get; set; }
        public string numero_cadastro_nacional_pessoa_juridica { get; set; }
    }

    public class DTODescontoCondicional : IDTODescontoCondicional
    {
        public string codigo_tipo_desconto { get; set; }
        /// <summary>
        /// Each element is written from its runtime type, such as DTODescontos below.
        /// </summary>
        public List<IDTODescontos> descontos { get; set; }
    }

    public class DTODescontos : IDTODescontos
    {
        public string data_desconto { get; set; }
        public string valor_desconto { get; set; }
    }


}
