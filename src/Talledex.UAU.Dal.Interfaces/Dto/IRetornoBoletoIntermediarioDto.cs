/*
 * Describes an intermediary's boleto return: values, numbers and unique ids with originals, order
 * number, bank, token, dates, payer, bank registration and its date, links and liquidation form.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Like IResultadoIntermediarioDto it extends IDisposable rather than IDataBase.
    /// </summary>
    public interface IRetornoBoletoIntermediarioDto : IDisposable
    {
        string valor { get; set; } //Valor original compat
        /// <summary>
        /// All values are strings, so amounts need parsing before any arithmetic.
        /// </summary>
        string valor_original { get; set; }
        string valor_pago { get; set; }
        string valor_liquido { get; set; }
        string valor_tarifa { get; set; }
        string nosso_numero { get; set; }
        string nosso_numero_original { get; set; }
        string id_unico { get; set; }
        string id_unico_original { get; set; }     
        string pedido_numero { get; set; }
        string banco_numero { get; set; }
        string token_facilitador { get; set; }
        /// <summary>
        /// Dates are strings too, and no format is fixed by the contract.
        /// </summary>
        string data_vencimento { get; set; }
        string data_pagamento { get; set; }
        string data_credito { get; set; }
        string pagador { get; set; }
        string registro_sistema_bancario { get; set; }
        string link { get; set; }
        string link_info { get; set; }
        string data_registro_sistema_bancario { get; set; }
        string forma_liquidacao { get; set; }
    }
}
