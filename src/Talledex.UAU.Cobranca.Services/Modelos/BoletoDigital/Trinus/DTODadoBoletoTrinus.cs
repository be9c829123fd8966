/*
 * Outgoing boleto payload that is built in code and serialized by Newtonsoft under property names
 * that already match the snake_case keys. Nested members are interface-typed, so the runtime type
 * of each assigned object decides what is written. Reading JSON back into them needs concrete
 * types or a converter.
 */
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;
using Newtonsoft.Json;
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DTODadoBoletoTrinus: IDTODadoBoletoTrinus
    {

        
        //Informações param integração
        public string descricao_instrumento_cobranca { get; set; }
        public string tipo_boleto { get; set; }
        public string codigo_carteira { get; set; }
        public string valor_total_titulo { get; set; }
        public string codigo_especie { get; set; }
        public string valor_abatimento { get; set; }
        public string data_emissao { get; set; }
        public IDTOPagadorTrinus pagador { get; set; }
        public List<IDTODadosIndividuaisBoletoTrinus> dados_individuais_boleto { get; set; }
        public IDTOJurosTrinus juros { get; set; }
        public IDTOMultaTrinus multa { get; set; }
        public IDTODescontoCondicional desconto { get; set; }
        public List<IDTODescontos> descontos { get; set; }
        public IDTORecebimentoDivergenteTrinus recebimento_divergente { get; set; }
        [JsonIgnore]  //Integração não usa esses campos, mas no  objeto de consulta vem
        public List<IDTOInstrucaoCobrancaTrinus> instrucao_cobranca { get; set; }
        public bool desconto_expresso { get; set; }
        /// <summary>
        /// An explicit interface member with its own storage: code holding the IDTODadoBoletoTrinus
        /// sees this single IDTODescontos, not the public descontos list.
        /// </summary>
        IDTODescontos IDTODadoBoletoTrinus.descontos { get; set; }
    }
}
