/*
 * Declares VendaCarteiraProcPag rows, keyed by Id_vcproc. Each row holds a company and site pair,
 * process, input and item references, product and contract numbers, a description and registration
 * audit fields. It also holds an optional supplier, amount and payment-process date.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaCarteiraProcPag")]
    public interface IVendaCarteiraProcPag : IDataBase
    {
        [KeyAttribute]
        int Id_vcproc { get; set; }
        int Idvc_vcproc { get; set; }
        short Empresa_vcproc { get; set; }
        string Obra_vcproc { get; set; }
        /// <summary>
        /// NumProc_vcproc, CodForn_vcproc, Valor_vcproc and DataProcPag_vcproc are nullable, so a
        /// row may lack any of them. Readers must check HasValue or use ?? before relying on them.
        /// </summary>
        int? NumProc_vcproc { get; set; }
        string InsumoPlanejado_vcproc { get; set; }
        string ItemProcesso_vcproc { get; set; }
        /// <summary>
        /// Produto_vcproc and Contrato_vcproc are non-nullable int, so unlike NumProc_vcproc they
        /// always hold a number.
        /// </summary>
        int Produto_vcproc { get; set; }
        int Contrato_vcproc { get; set; }
        string Item_vcproc { get; set; }
        string Comp_vcproc { get; set; }
        string Descricao_vcproc { get; set; }
        string UsrCad_vcproc { get; set; }
        DateTime DataCad_vcproc { get; set; }
        int? CodForn_vcproc { get; set; }
        decimal? Valor_vcproc { get; set; }
        DateTime? DataProcPag_vcproc { get; set; }
    }
}
