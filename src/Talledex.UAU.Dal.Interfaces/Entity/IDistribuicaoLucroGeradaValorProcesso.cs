/*
 * Maps rows of DistribuicaoLucroGeradaValorProcesso, identified by Id_dlgvp, holding company,
 * obra, process and installment numbers, a payment date, an amount and a bank account.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaValorProcesso")]
    public interface IDistribuicaoLucroGeradaValorProcesso : IDataBase
    {
        [Key]
        int Id_dlgvp { get; set; }

        /// <summary>
        /// Iddlgv_dlgvp is the only nullable column.
        /// </summary>
        int? Iddlgv_dlgvp { get; set; }

        short Empresa_dlgvp { get; set; }

        string Obra_dlgvp { get; set; }

        int Num_dlgvp { get; set; }

        int NumParc_dlgvp { get; set; }

        DateTime DataPgto_dlgvp { get; set; }

        decimal Valor_dlgvp { get; set; }

        /// <summary>
        /// The bank is a short and the account is a string, the same pairing used in the other
        /// DistribuicaoLucroGeradaValor tables.
        /// </summary>
        short Banco_dlgvp { get; set; }

        string Conta_dlgvp { get; set; }
    }
}
