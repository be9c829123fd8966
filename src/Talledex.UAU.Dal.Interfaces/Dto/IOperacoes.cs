/*
 * Operation record on a boleto with its own id, boleto_id, action and status, interest type and
 * value, three discount value and limit pairs, document number, dates, abatement, especie, upload
 * id, fine fields, description and error message. Names are lowercase with underscores throughout.
 */
using System;
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IOperacoes
    {
        int id { get; set; }
        int boleto_id { get; set; }
        string acao { get; set; }
        string status { get; set; }
        string tipo_de_juros { get; set; }
        /// <summary>
        /// juros, the discount values and their desconto_n_ate limits are double, while multa is a
        /// string.
        /// </summary>
        double juros { get; set; }
        double valor_desconto_1 { get; set; }
        double desconto_1_ate { get; set; }
        double valor_desconto_2 { get; set; }
        double desconto_2_ate { get; set; }
        double valor_desconto_3 { get; set; }
        double desconto_3_ate { get; set; }
        string numero_do_documento { get; set; }
        /// <summary>
        /// data_de_emissao, data_limite_para_pagamento and data_de_multa are strings, unlike
        /// criado_em and atualizado_em, which are DateTime.
        /// </summary>
        string data_de_emissao { get; set; }
        string data_limite_para_pagamento { get; set; }
        double valor_abatimento { get; set; }
        string especie { get; set; }
        DateTime criado_em { get; set; }
        DateTime atualizado_em { get; set; }
        string upload_id { get; set; }
        string data_de_multa { get; set; }
        string tipo_de_multa { get; set; }
        string tipo_de_baixa { get; set; }
        string descricao { get; set; }
        string multa { get; set; }
        string mensagem_de_erro { get; set; }
    }
}
