/*
 * Maps rows of DistribuicaoLucroGeradaValorTransfBco, identified by Id_dlgvt, describing a
 * transfer between a debit side and a credit side. Each side has a company, bank, account and
 * obra, and the row also holds a document number, a date and an amount.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaValorTransfBco")]
    public interface IDistribuicaoLucroGeradaValorTransfBco : IDataBase
    {
        [Key]
        int Id_dlgvt { get; set; }

        int? Iddlgv_dlgvt { get; set; }

        int Empresa_dlgvt { get; set; }

        string ContaDeb_dlgvt { get; set; }

        int BcoDeb_dlgvt { get; set; }

        string ObraDeb_dlgvt { get; set; }

        /// <summary>
        /// EmpresaCred_dlgvt is nullable while Empresa_dlgvt is not, so a row can have no credit
        /// company.
        /// </summary>
        int? EmpresaCred_dlgvt { get; set; }

        int BcoCred_dlgvt { get; set; }

        string ContaCred_dlgvt { get; set; }
      
        string ObraCred_dlgvt { get; set; }
   
        /// <summary>
        /// NumDoc_dlgvt is an int.
        /// </summary>
        int NumDoc_dlgvt { get; set; }
     
        DateTime Data_dlgvt { get; set; }

        decimal Valor_dlgvt { get; set; }

    }
}
