/*
 * Maps rows of DistribuicaoLucroGeradaValorControleFin, identified by Id_dlgvc, holding company,
 * bank, account, obra, date and amount.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaValorControleFin")]
    public interface IDistribuicaoLucroGeradaValorControleFin : IDataBase
    {
        [Key]
        int Id_dlgvc { get; set; }

        /// <summary>
        /// Iddlg_dlgvc is the only nullable column here; every other value-typed column always
        /// carries a value.
        /// </summary>
        int? Iddlgv_dlgvc { get; set; }

        short Empresa_dlgvc { get; set; }

        short Banco_dlgvc { get; set; }

        string Conta_dlgvc { get; set; }

        int NumEs_dlgvc { get; set; }

        /// <summary>
        /// EntSai_dlgvc is a byte, so any code stored in it must lie between 0 and 255.
        /// </summary>
        byte EntSai_dlgvc { get; set; }

        string Obra_dlgvc { get; set; }

        DateTime DataEs_dlgvc { get; set; }

        decimal Valor_dlgvc { get; set; }
    }
}
