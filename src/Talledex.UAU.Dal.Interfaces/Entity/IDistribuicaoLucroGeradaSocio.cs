/*
 * Maps the DistribuicaoLucroGeradaSocio table, keyed by a database-generated Id_dlgs, with
 * Iddlg_dlgs a nullable int of the same type as Id_dlg.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaSocio")]
    public interface IDistribuicaoLucroGeradaSocio : IDataBase
    {
        [Key]
        int Id_dlgs { get; set; }
        int? Iddlg_dlgs { get; set; }
        int? CodPes_dlgs { get; set; }
        short? Empresa_dlgs { get; set; }
        bool GeraProcesso_dlgs { get; set; }
        /// <summary>
        /// ValorReceita_dlgs through ValorDespesaLiq_dlgs are non-nullable decimal, so each row
        /// holds numbers for all six; this contract only stores them and derives none.
        /// </summary>
        decimal ValorReceita_dlgs { get; set; }
        decimal PercReceita_dlgs { get; set; }
        decimal ValorReceitaLiq_dlgs { get; set; }
        decimal ValorDespesa_dlgs { get; set; }
        decimal PercDespesa_dlgs { get; set; }
        decimal ValorDespesaLiq_dlgs { get; set; }
        /// <summary>
        /// TipoPgto_dlgs and StatusPgto_dlgs are required bytes, while Produto_dlgs and
        /// Contrato_dlgs below are nullable ints.
        /// </summary>
        byte TipoPgto_dlgs { get; set; }
        byte StatusPgto_dlgs { get; set; }
        string ObraCreditoTranfBco_dlgs { get; set; }
        string CapCredito_dlgs { get; set; }
        decimal ValorDespesaSocio_dlgs { get; set; }
        string ObraInsumo_dlgs { get; set; }
        string ItemProcesso_dlgs { get; set; }
        string InsumoPlanejado_dlgs { get; set; }
        int? Produto_dlgs { get; set; }
        int? Contrato_dlgs { get; set; }
        string Item_dlgs { get; set; }
        string Comp_dlgs { get; set; }
    }
}
