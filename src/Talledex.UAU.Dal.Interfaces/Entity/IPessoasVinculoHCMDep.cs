/*
 * Maps a PessoasVinculoHCMDep row keyed by Num_pvhd. All four columns are non-nullable ints, and
 * NumPvh_pvhd has the same type as Num_pvh.
 */
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("PessoasVinculoHCMDep")]
    public interface IPessoasVinculoHCMDep
    {
        [Key]
        int Num_pvhd { get; set; }
        int NumPvh_pvhd { get; set; }
        int CodPes_pvhd { get; set; }
        int CodDepHCM_pvhd { get; set; }
    }
}
