/*
 * Trinus boleto data tree. DadoBoleto holds the shared settings, a Pagador, a SacadorAvalista and
 * a list of DadosIndividuaisBoleto, one entry per individual boleto with its own due date and
 * value. Pagador and SacadorAvalista both reuse Pessoa, and they take their Endereco and
 * TipoPessoa types from Beneficiario.cs.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class DadoBoleto
    {
        public string descricao_instrumento_cobranca { get; set; }
        public string forma_envio { get; set; }
        public string tipo_boleto { get; set; }
        public Pagador pagador { get; set; }
        public SacadorAvalista sacador_avalista { get; set; }
        public string codigo_carteira { get; set; }
        public int codigo_tipo_vencimento { get; set; }
        /// <summary>
        /// The total is text while each individual valor_titulo is a double, so comparing the total
        /// with a sum over the list needs a conversion first.
        /// </summary>
        public string valor_total_titulo { get; set; }
        public List<DadosIndividuaisBoleto> dados_individuais_boleto { get; set; }
        public string codigo_especie { get; set; }
        public string data_emissao { get; set; }
        /// <summary>
        /// bool defaults to false, so an object left unset sends partial payment off, and
        /// desconto_expresso off as well.
        /// </summary>
        public bool pagamento_parcial { get; set; }
        public string quantidade_maximo_parcial { get; set; }
        public List<ListaMensagemCobranca> lista_mensagem_cobranca { get; set; }
        public RecebimentoDivergente recebimento_divergente { get; set; }
        public bool desconto_expresso { get; set; }
        
    }

    public class DadosIndividuaisBoleto
    {
        //Resposta
        public string situacao_geral_boleto { get; set; }
        public string status_vencimento { get; set; }
        public string id_boleto_individual { get; set; }
        public string numero_nosso_numero { get; set; }
        public string dac_titulo { get; set; }


        //Informações do Boleto
        public string data_vencimento { get; set; }
        public double valor_titulo { get; set; }
        public string codigo_barras { get; set; }
        public string numero_linha_digitavel { get; set; }
        public string data_limite_pagamento { get; set; }
        /// <summary>
        /// Elements are plain object, so each message arrives untyped and needs a cast or
        /// conversion before use.
        /// </summary>
        public List<object> lista_mensagens_cobranca { get; set; }
    }

    public class ListaMensagemCobranca
    {
        public string mensagem { get; set; }
    }

    public class Pagador
    {
        public Pessoa pessoa { get; set; }
        public Endereco endereco { get; set; }
        public bool pagador_eletronico_dda { get; set; }
        public bool praca_protesto { get; set; }
    }

    public class Pessoa
    {
        public string nome_pessoa { get; set; }
        public TipoPessoa tipo_pessoa { get; set; }
        public string nome_fantasia { get; set; }
    }

    public class SacadorAvalista
    {
        public Pessoa pessoa { get; set; }
        public Endereco endereco { get; set; }
    }

    public class RecebimentoDivergente
    {
        public string codigo_tipo_autorizacao { get; set; }
        public string codigo_tipo_recebimento { get; set; }
        /// <summary>
        /// Both percentage limits travel as strings, so any numeric range check falls to the code
        /// that fills them.
        /// </summary>
        public string percentual_minimo { get; set; }
        public string percentual_maximo { get; set; }
    }
}
