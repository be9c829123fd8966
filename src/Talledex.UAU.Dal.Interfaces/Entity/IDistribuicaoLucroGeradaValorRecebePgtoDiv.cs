/*
 * Maps rows of DistribuicaoLucroGeradaValorRecebePgtoDiv, identified by Id_dlgvr, holding a
 * company, obra, sale and installment numbers, receipt data, a date, a percentage and a bank
 * account.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaValorRecebePgtoDiv")]
    public interface IDistribuicaoLucroGeradaValorRecebePgtoDiv : IDataBase
    {
        [Key]
        int Id_dlgvr { get; set; }

        /// <summary>
        /// Iddlgv_dlgvr is nullable, so a row can be stored without it.
        /// </summary>
        int? Iddlgv_dlgvr { get; set; }

        short Empresa_dlgvr { get; set; }

        string Obra_dlgvr { get; set; }

        int NumVend_dlgvr { get; set; }

        int NumParc_dlgvr { get; set; }

        int NumParcGer_dlgvr { get; set; }

        /// <summary>
        /// Tipo_dlgvr and TipoRpg_dlgvr are kept as free strings; nothing here limits their length
        /// or values.
        /// </summary>
        string Tipo_dlgvr { get; set; }

        int NumReceb_dlgvr { get; set; }

        string TipoRpg_dlgvr { get; set; }

        int NumCont_dlgvr { get; set; }

        DateTime DataReceita_dlgvr { get; set; }

        /// <summary>
        /// PercentValor_dlgvr is a decimal percentage rather than an amount, unlike the Valor
        /// columns of the sibling tables.
        /// </summary>
        decimal PercentValor_dlgvr { get; set; }

        short Banco_dlgvr { get; set; }

        string Conta_dlgvr { get; set; }
    }
}
