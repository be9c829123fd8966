/*
 * Maps DistribuicaoLucroComposicaoSocio, keyed by a database-generated Id_dlcs; EmpresaSocio_dlcs
 * and CodPesSocio_dlcs are nullable while PercentualSocio_dlcs is a required decimal.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroComposicaoSocio")]
    public interface IDistribuicaoLucroComposicaoSocio: IDataBase
    {
        [Key]
        int Id_dlcs { get; set; }
        int Iddlc_dlcs { get; set; }
        short? EmpresaSocio_dlcs { get; set; }
        int? CodPesSocio_dlcs { get; set; }
        decimal PercentualSocio_dlcs { get; set; }

    }
}
