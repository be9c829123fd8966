/*
 * Describes a row of the PendenciaFinanceiraHCMPagamento table keyed by Num_pfhp, holding process,
 * supplier and bank identifiers. It does not extend IDataBase.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Interface para pagamento do título do processo enviado ao HCM.
    /// </summary>
    [Table("PendenciaFinanceiraHCMPagamento")]
    public interface IPendenciaFinanceiraHCMPagamento
    {
        [Key]
        int Num_pfhp { get; set; }
        int? NumPfh_pfhp { get; set; }
        int? NumPfhr_pfhp { get; set; }
        Int16? EmpresaProc_pfhp { get; set; }
        string ObraProc_pfhp { get; set; }
        int? NumProc_pfhp { get; set; }
        int CodForn_pfhp { get; set; }
        Int16? EmpresaBanco_pfhp { get; set; }
        Int16? NumeroBanco_pfhp { get; set; }
        string ContaBanco_pfhp { get; set; }
        string ConvenioConta_pfhp { get; set; }
        string TipoChq_pfhp { get; set; }
        string FormaPgto_pfhp { get; set; }
        /// <summary>
        /// FormaDescr and TipoDescr lack the _pfhp suffix the other columns use, and they sit
        /// beside FormaPgto_pfhp and TipoPgto_pfhp.
        /// </summary>
        string FormaDescr { get; set; }
        byte? TipoPgto_pfhp { get; set; }
        string TipoDescr { get; set; }
        int? Grupo_pfhp { get; set; }
        string NossoNumero_pfhp { get; set; }
        /// <summary>
        /// valorItemProcesso is a double and also has no suffix, unlike the decimal amounts in the
        /// title and rateio contracts.
        /// </summary>
        double valorItemProcesso { get; set; }
    }
}
