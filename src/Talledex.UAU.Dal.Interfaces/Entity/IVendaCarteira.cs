/*
 * Describes a VendaCarteira row over IDataBase, keyed by the int Id_vc, holding contract status,
 * number and description, company, buyer, sale data, bool options, approval and disapproval
 * audits, a due-date range and an optional value.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("VendaCarteira")]
    public interface IVendaCarteira : IDataBase
    {
        [Key]
        int Id_vc { get; set; }
        byte? Anexos_vc { get; set; }
        /// <summary>
        /// A non-nullable byte status, while Anexos_vc above is nullable.
        /// </summary>
        byte StatusContrato_vc { get; set; }
        string NumeroContrato_vc { get; set; }
        string Descricao_vc { get; set; }
        short Empresa_vc { get; set; }
        DateTime DataContrato_vc { get; set; }
        int CompradorCarteira_vc { get; set; }
        bool RiscoContrato_vc { get; set; }
        int NumMven_vc { get; set; }
        DateTime DataVenda_vc { get; set; }
        string ObraVenda_vc { get; set; }
        /// <summary>
        /// Nullable, so a row need not point to a product.
        /// </summary>
        int? Produto_vc { get; set; }
        bool SomarDespesaVenda_vc { get; set; }
        bool ConsiderarReceitaFinanceira_vc { get; set; }
        bool GerarVendaAntecipacao_vc { get; set; }
        string UsrCad_vc { get; set; }
        DateTime DataCad_vc { get; set; }
        /// <summary>
        /// Approval and disapproval each have a user and a nullable date, so a row can hold
        /// neither, one, or both.
        /// </summary>
        string UsrAprov_vc { get; set; }
        DateTime? DataAprov_vc { get; set; }
        string UsrDesaprov_vc { get; set; }
        DateTime? DataDesaprov_vc { get; set; }
        int? IdHistorico_vc { get; set; }
        /// <summary>
        /// Both range dates are non-nullable, so every row carries a start and end due date.
        /// </summary>
        DateTime DtInicioVencimento_vc { get; set; }
        DateTime DtFinalVencimento_vc { get; set; }
        /// <summary>
        /// Nullable decimal, so an absent value is null rather than zero.
        /// </summary>
        decimal? Valor_vc { get; set; }
        bool PermitirReneg_vc { get; set; }
        int? IdCrgc_vc { get; set; }
    }
}
