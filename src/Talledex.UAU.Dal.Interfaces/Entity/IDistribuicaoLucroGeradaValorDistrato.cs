/*
 * Maps rows of DistribuicaoLucroGeradaValorDistrato, identified by Id_dlgvd, holding a company,
 * obra, three sale numbers, a date, a total, a bank and an account.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaValorDistrato")]
    public interface IDistribuicaoLucroGeradaValorDistrato : IDataBase
    {
        [Key]
        int Id_dlgvd { get; set; }

        int? Iddlgv_dlgvd { get; set; }

        /// <summary>
        /// Iddlgv_dlgvd and Empresa_dlgvd are nullable, so a row may lack either one.
        /// </summary>
        short? Empresa_dlgvd { get; set; }

        string Obra_dlgvd { get; set; }

        /// <summary>
        /// NumVend_dlgvd, NumVhist_dlgvd and Num_dlgvd are non-nullable ints, so every row carries
        /// all three.
        /// </summary>
        int NumVend_dlgvd { get; set; }

        int NumVhist_dlgvd { get; set; }

        int Num_dlgvd { get; set; }

        DateTime DataDistrato_dlgvd { get; set; }

        decimal ValTotDistrato_dlgvd { get; set; }

        short Banco_dlgvd { get; set; }

        string Conta_dlgvd { get; set; }
    }
}
