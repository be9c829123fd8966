/*
 * Maps a PlanoIndexador row whose six properties are all marked Key, so the contract holds nothing
 * but its composite identity, from Empresa_pidx through GrupoIdx_pidx. Two rows differ only if at
 * least one of those six values differs.
 */
using System;
using System.Data.SqlClient;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Tabela plano indexador.
    /// </summary>
    [Table("PlanoIndexador")]
    public interface IPlanoIndexador : IDataBase
    {
        [Key]
        Int16 Empresa_pidx { get; set; }
        [Key]
        int NumVen_pidx { get; set; }
        [Key]
        string ObraVen_pidx { get; set; }
        [Key]
        DateTime Data_pidx { get; set; }
        [Key]
        string IdxReaj_pidx { get; set; }
        [Key]
        Int16 GrupoIdx_pidx { get; set; }
    }
}
