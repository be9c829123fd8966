/*
 * Maps a PessoasVinculoHCM row keyed by Num_pvh. It ties CodPes_pvh to an HCM company, type and
 * registration number, plus the user and date of the last change.
 */
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using System;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("PessoasVinculoHCM")]
    public interface IPessoasVinculoHCM
    {
        [Key]
        int Num_pvh { get; set; }
        int CodPes_pvh { get; set; }
        int EmpresaHCM_pvh { get; set; }
        int TipoHCM_pvh { get; set; }
        int NumCadHCM_pvh { get; set; }
        string UsrAlteracao_pvh { get; set; }
        DateTime DtAlteracao_pvh { get; set; }
    }
}
