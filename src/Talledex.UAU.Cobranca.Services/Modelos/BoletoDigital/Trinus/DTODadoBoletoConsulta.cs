/*
 * Boleto details returned by a query, which Newtonsoft reads into nested objects through the
 * JsonProperty keys. Dates and amounts stay strings, so any parsing is left to the caller. No
 * constructor initializes anything, so a key missing from the JSON leaves a list or object null
 * and a number at zero.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTODadoBoletoConsulta
    {
        [JsonProperty(PropertyName = "descricao_instrumento_cobranca")]
        public string descricao_instrumento_cobranca { get; set; }

        [JsonProperty(PropertyName = "tipo_boleto")]
        public string tipo_boleto { get; set; }

        /// <summary>
        /// Zero when the key is absent, which looks the same as an explicit zero.
        /// </summary>
        [JsonProperty(PropertyName = "quantidade_parcelas")]
        public int quantidade_parcelas { get; set; }

        [JsonProperty(PropertyName = "pagador")]
        public Pagador pagador { get; set; }

        [JsonProperty(PropertyName = "sacador_avalista")]
        public SacadorAvalista sacador_avalista { get; set; }

        [JsonProperty(PropertyName = "codigo_carteira")]
        public string codigo_carteira { get; set; }

        /// <summary>
        /// Per-boleto entries; null rather than empty when the key is absent.
        /// </summary>
        [JsonProperty(PropertyName = "dados_individuais_boleto")]
        public List<DadosIndividuaisBoleto> dados_individuais_boleto { get; set; }
       
        [JsonProperty(PropertyName = "codigo_especie")]        
        public string codigo_especie { get; set; }

        
        [JsonProperty(PropertyName = "descricao_especie")]
        public string descricao_especie { get; set; }

        
        [JsonProperty(PropertyName = "codigo_aceite")]        
        public string codigo_aceite { get; set; }

      
        [JsonProperty(PropertyName = "data_emissao")]
        public string data_emissao { get; set; }

       
        /// <summary>
        /// False both when absent and when explicitly false; read it together with
        /// quantidade_maximo_parcial, which defaults to zero.
        /// </summary>
        [JsonProperty(PropertyName = "pagamento_parcial")]
        public bool pagamento_parcial { get; set; }

      
        [JsonProperty(PropertyName = "quantidade_maximo_parcial")]
        public int quantidade_maximo_parcial { get; set; }

       
        /// <summary>
        /// Unlike the other codigo fields here, this is an int: a JSON string of digits converts,
        /// but non-numeric text makes deserialization fail.
        /// </summary>
        [JsonProperty(PropertyName = "codigo_tipo_vencimento")]
        public int codigo_tipo_vencimento { get; set; }

      
        [JsonProperty(PropertyName = "texto_uso_beneficiario")]
        public string texto_uso_beneficiario { get; set; }

      
        [JsonProperty(PropertyName = "pagamentos_cobranca")]
        public List<PagamentosCobranca> pagamentos_cobranca { get; set; }

       
        [JsonProperty(PropertyName = "baixa")]
        public Baixa baixa { get; set; }

       
        [JsonProperty(PropertyName = "historico")]
        public List<DTOHistorico> historico { get; set; }
    }
}
