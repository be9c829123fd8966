/*
 * Declares a disposable, snake_case subset of the boleto values in IBoletoGenericoDto, using
 * valor_cobrado where that contract has Valor and data_de_vencimento where it has Vencimento.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IBoletoSocinalDto : IDisposable
    {
        string nosso_numero { get; set; }
        double valor_cobrado { get; set; }
        string conta { get; set; }
        string numero_da_carteira { get; set; }
        string uso_da_empresa { get; set; }
        IPagadorBoletoDigital pagador { get; set; }
        double valor_abatimento { get; set; }
        string tipo_de_juros { get; set; }
        double juros { get; set; }
        int tipo_de_multa { get; set; }
        /// <summary>
        /// The only nullable amount here, while IBoletoGenericoDto types Multa as a plain double,
        /// so copying between them must decide what null becomes.
        /// </summary>
        double? multa { get; set; }
        string data_de_multa { get; set; }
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
        /// The only DateTime in this contract; every other date is a string.
        /// </summary>
        DateTime data_de_vencimento { get; set; }
    }
}
