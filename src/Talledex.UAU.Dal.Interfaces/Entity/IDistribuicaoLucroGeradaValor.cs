/*
 * Maps rows of DistribuicaoLucroGeradaValor, identified by the Key column Id_dlgv.
 */
using Talledex.UAU.Dal.Dapper.Attributes;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaValor")]
    public interface IDistribuicaoLucroGeradaValor : IDataBase
    {
        [Key]
        int Id_dlgv { get; set; }

        /// <summary>
        /// Iddlg_dlgv and Valor_dlgv are nullable, so a row can be stored without either being set.
        /// </summary>
        int? Iddlg_dlgv { get; set; }

        byte Composicao_dlgv { get; set; }

        byte TipoValor_dlgv { get; set; }

        decimal? Valor_dlgv { get; set; }

        string Descricao_dlgv { get; set; }
    }
}
