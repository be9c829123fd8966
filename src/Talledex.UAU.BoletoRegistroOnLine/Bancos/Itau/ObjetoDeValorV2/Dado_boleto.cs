/*
 * Maps the boleto data block of the V2 JSON payload, with Newtonsoft.Json writing each public
 * property under its own name. Nested objects and lists start non-null, so callers can fill them
 * without creating them first. The three Specified booleans are kept out of the JSON by JsonIgnore
 * and gate the member whose name they extend: while a flag is false, that member is left out of
 * the output.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class Dado_boleto
    {
        public string descricao_instrumento_cobranca { get; set; }
        public string forma_envio { get; set; }
        public string texto_endereco_email { get; set; }
        public string assunto_email { get; set; }
        public string mensagem_email { get; set; }
        public string tipo_boleto { get; set; }
        public string codigo_carteira { get; set; }
        /// <summary>
        /// Amounts and dates here are strings, written to JSON exactly as assigned, so any
        /// formatting must be done before assignment.
        /// </summary>
        public string valor_titulo { get; set; }
        public string codigo_especie { get; set; }
        public string valor_abatimento { get; set; }
        public string data_emissao { get; set; }
        public bool pagamento_parcial { get; set; }
        public string quantidade_maximo_parcial { get; set; }
        public PagadorV2 pagador { get; set; } = new PagadorV2();
        public List <Dados_individuais_boleto> dados_individuais_boleto { get; set; } = new List<Dados_individuais_boleto>();
        public MultaV2 multa { get; set; } = new MultaV2();
        public JurosV2 juros { get; set; } = new JurosV2();
        /// <summary>
        /// Defaults to false, so desconto stays out of the JSON until this flag is set to true,
        /// even though desconto itself is never null.
        /// </summary>
        [JsonIgnore]
        public bool descontoSpecified { get; set; }
        [JsonIgnore]
        public bool instrucao_cobrancaSpecified { get; set; }
        public bool desconto_expresso { get; set; }
        public Desconto desconto { get; set; } = new Desconto();
        public Recebimento_divergente recebimento_divergente { get; set; } = new Recebimento_divergente();
        public List <Instrucao_cobranca> instrucao_cobranca { get; set; } = new List<Instrucao_cobranca>();
        [JsonIgnore]
        public bool mensagens_cobrancaSpecified { get; set; }
        public  List <Mensagens_cobranca> mensagens_cobranca { get; set; } = new List<Mensagens_cobranca>();

    }
}
