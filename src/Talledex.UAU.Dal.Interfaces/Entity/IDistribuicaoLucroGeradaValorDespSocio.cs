/*
 * Maps rows of DistribuicaoLucroGeradaValorDespSocio, identified by Id_dlgvd.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroGeradaValorDespSocio")]
    public interface IDistribuicaoLucroGeradaValorDespSocio : IDataBase
    {
        [Key]
        int Id_dlgvd { get; set; }

        /// <summary>
        /// Iddlgv_dlgvd is non-nullable here, while the matching column in the other
        /// DistribuicaoLucroGeradaValor tables is int?.
        /// </summary>
        int Iddlgv_dlgvd { get; set; }

        /// <summary>
        /// EmpresaSocio_dlgvd and CodPesSocio_dlgvd may both be null.
        /// </summary>
        short? EmpresaSocio_dlgvd { get; set; }

        int? CodPesSocio_dlgvd { get; set; }

        decimal PercentualSocio_dlgvd { get; set; }

        decimal Valor_dlgvd { get; set; }
    }
}
