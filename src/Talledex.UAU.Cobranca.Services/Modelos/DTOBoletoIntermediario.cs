/*
 * Carries the data for issuing one boleto through a digital intermediary: amounts, dates, fees,
 * discount tiers, instruction lines, account data and the payer, together with the company data
 * and an attached file. It has no logic of its own. Every member is an independent auto-property,
 * so filling one never fills another, even where two members differ only in letter case or type.
 * Callers must set each field that the consumer of IBoletoGenericoDto reads.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOBoletoIntermediario : IBoletoGenericoDto, IDisposable
    {
        /// <summary>
        /// Vencimento is a DateTime and data_de_vencimento is a string; they are separate members,
        /// and code that sets one must also set the other if both are read.
        /// </summary>
        public DateTime Vencimento { get; set; }
        /// <summary>
        /// Valor and valor_cobrado, and likewise Multa and multa or Juros and juros, are distinct
        /// properties because C# names are case sensitive; a value stored in one is not seen in the
        /// other.
        /// </summary>
        public double Valor { get; set; }
        public string? Especie { get; set; }
        /// <summary>
        /// Pagador, pagador and Pagadores are three separate slots over two interface types, and
        /// none has an initializer, so each stays null until it is assigned.
        /// </summary>
        public IPagador Pagador { get; set; }
        public string? UrlLogo { get; set; }
        public short CodigoIntermediarioDigital { get; set; }
        public string? UrlWebhook { get; set; }
        public int CodigoCliente { get; set; }
        public int CodigoEmpresa { get; set; }
        public int PadraoCobranca { get; set; }
        public double Multa { get; set; }
        public byte Multa_fixo { get; set; }
        public double Juros { get; set; }
        public byte Juros_fixo { get; set; }
        public double Desconto { get; set; }
        public int diasdesconto { get; set; }
        public string? texto { get; set; }
        public string? instrucoes { get; set; }
        public string? instrucaoAdicional { get; set; }
        public string? pedidoNumero { get; set; }
        public byte origem { get; set; }
        public string? nosso_numero { get; set; }
        public string? conta { get; set; }
        public string? agencia { get; set; }
        public string? agenciaDV { get; set; }
        public string? numero_da_carteira { get; set; }
        public string? uso_da_empresa { get; set; }
        public double valor_abatimento { get; set; }
        public string? tipo_de_juros { get; set; }
        public string? data_de_multa { get; set; }
        /// <summary>
        /// Discounts come in three tiers, each pairing a double amount with a string deadline; an
        /// unused tier keeps 0 and null.
        /// </summary>
        public double valor_desconto_1 { get; set; }
        public string? desconto_1_ate { get; set; }
        public double valor_desconto_2 { get; set; }
        public string? desconto_2_ate { get; set; }
        public double valor_desconto_3 { get; set; }
        public string? desconto_3_ate { get; set; }
        public string? numero_do_documento { get; set; }
        public string? data_de_emissao { get; set; }
        public string? data_limite_para_pagamento { get; set; }
        public string? descricao { get; set; }
        public string? data_de_vencimento { get; set; }
        public double valor_cobrado { get; set; }
        public double juros { get; set; }
        public double multa { get; set; }
        public IPagadorBoletoDigital pagador { get; set; }
        public int tipo_de_multa { get; set; }
        public int codigo_banco { get; set; }
        public IDadosEmpresa DadosEmpresa { get; set; }
        public IPagador Pagadores { get; set; }
        public string? data_de_juros { get; set; }
        public string? seuNumero { get; set; }
        public string? tituloAceite { get; set; }
        public string? campoLivre { get; set; }
        public string? mensagemBoleto { get; set; }
        public string? possuiAgenda { get; set; }
        public string? tipoAgendamento { get; set; }
        public string? criterioDias { get; set; }
        public string? numeroDiasAgenda { get; set; }
        public IArquivo Arquivo { get; set; }
        public string? codigoModalidade { get; set; }
        public string? codigoProtesto { get; set; }
        public string? codigoNegativacao { get; set; }
        public bool identificacaoEmissaoBoleto { get; set; }
        public bool identificacaoDistribuicaoBoleto { get; set; }
        public int numeroDiasNegativacao { get; set; }
        public int numeroDiasProtesto { get; set; }
        public string? instrucao_1 { get; set; }
        public string? instrucao_2 { get; set; }
        public string? instrucao_3 { get; set; }
        public string? instrucao_4 { get; set; }
        public string? instrucao_5 { get; set; }
        public string? convenio { get; set; }

        /// <summary>
        /// Releases nothing; it only calls GC.SuppressFinalize, so after disposal every property
        /// still holds its value and the object can still be read.
        /// </summary>
        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
