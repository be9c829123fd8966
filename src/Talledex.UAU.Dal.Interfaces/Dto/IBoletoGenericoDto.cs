/*
 * Declares a disposable contract that holds all values for one boleto in a single object, with
 * PascalCase members next to lower-case and snake_case ones. Some concepts appear under both
 * styles, such as Pagador of type IPagador and pagador of type IPagadorBoletoDigital. Vencimento
 * is a DateTime, but data_de_multa, data_de_emissao and the other snake_case dates are strings, so
 * their format is whatever the producer writes. Nested data comes through IPagador,
 * IPagadorBoletoDigital, IDadosEmpresa and IArquivo.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IBoletoGenericoDto : IDisposable
    {
        DateTime Vencimento { get; set; }

        /// <summary>
        /// Define o Valor do Boleto.
        /// </summary>
        double Valor { get; set; }

        /// <summary>
        /// Espécie do Boleto.
        /// </summary>
        string Especie { get; set; }

        /// <summary>
        /// Dados do Pagador do Boleto.
        /// </summary>
        IPagador Pagador { get; set; }

        string UrlLogo { get; set; }
        /// <summary>
        /// CodigoIntermediarioDigital is short, while CodigoCliente, CodigoEmpresa and
        /// PadraoCobranca below are int.
        /// </summary>
        short CodigoIntermediarioDigital { get; set; }
        string UrlWebhook { get; set; }
        int CodigoCliente { get; set; }
        int CodigoEmpresa { get; set; }
        int PadraoCobranca { get; set; }
        /// <summary>
        /// Multa and Juros each come with a byte *_fixo companion, and the interface does not
        /// define how the two values combine.
        /// </summary>
        double Multa { get; set; }
        byte Multa_fixo { get; set; }
        double Juros { get; set; }
        byte Juros_fixo { get; set; }
        double Desconto { get; set; }
        int diasdesconto { get; set; }
        string texto { get; set; }
        string instrucoes { get; set; }
        string instrucaoAdicional { get; set; }
        string pedidoNumero { get; set; }
        byte origem { get; set; }
        string nosso_numero { get; set; }
        string conta { get; set; }
        string agencia { get; set; }
        string agenciaDV { get; set; }
        string numero_da_carteira { get; set; }
        string uso_da_empresa { get; set; }
        double valor_abatimento { get; set; }
        string tipo_de_juros { get; set; }
        string data_de_multa { get; set; }
        string data_de_juros { get; set; }
        /// <summary>
        /// There are three discount tiers, each a double amount with a string limit date, apart
        /// from the Desconto and diasdesconto pair above.
        /// </summary>
        double valor_desconto_1 { get; set; }
        string desconto_1_ate { get; set; }
        double valor_desconto_2 { get; set; }
        string desconto_2_ate { get; set; }
        double valor_desconto_3 { get; set; }
        string desconto_3_ate { get; set; }
        string numero_do_documento { get; set; }
        string data_de_emissao { get; set; }
        string data_limite_para_pagamento { get; set; }
        string descricao { get; set; }
        /// <summary>
        /// Lower-case pagador is a different type from Pagador, so an implementation carries two
        /// payer objects that can disagree.
        /// </summary>
        IPagadorBoletoDigital pagador { get; set; }
        int tipo_de_multa { get; set; }
        int codigo_banco { get; set; }
        IDadosEmpresa DadosEmpresa { get; set; }
        string seuNumero { get; set; }

        string tituloAceite { get; set; }
        string campoLivre { get; set; }
        string mensagemBoleto { get; set; }
        string possuiAgenda { get; set; }
        string tipoAgendamento { get; set; }
        string criterioDias { get; set; }
        string numeroDiasAgenda { get; set; }

        IArquivo Arquivo { get; set; }

        string codigoModalidade { get; set; }
        string codigoProtesto { get; set; }
        string codigoNegativacao { get; set; }
        /// <summary>
        /// These two flags are bool, unlike the string possuiAgenda and tituloAceite members above.
        /// </summary>
        bool identificacaoEmissaoBoleto { get; set; }
        bool identificacaoDistribuicaoBoleto { get; set; }

        int numeroDiasNegativacao { get; set; }
        int numeroDiasProtesto { get; set; }
        /// <summary>
        /// Five numbered instruction strings, on top of instrucoes and instrucaoAdicional.
        /// </summary>
        string instrucao_1 { get; set; }
        string instrucao_2 { get; set; }
        string instrucao_3 { get; set; }
        string instrucao_4 { get; set; }
        string instrucao_5 { get; set; }
        string convenio { get; set; }

    }
}
