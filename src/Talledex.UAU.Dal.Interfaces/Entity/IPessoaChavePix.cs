/*
 * Maps a PessoaChavePix row keyed by Num_pespix, linking CodPes_pespix to one key string with an
 * int type code. Its active and default flags are bool, not byte.
 */
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using System;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("PessoaChavePix")]
    public interface IPessoaChavePix
    {
        [Key]
        int Num_pespix { get; set; }
        int CodPes_pespix { get; set; }
        int TipoChave_pespix { get; set; }
        string Chave_pespix { get; set; }
        DateTime DataCad_pespix { get; set; }
        string UsrCad_pespix { get; set; }
        bool AtInat_pespix { get; set; }
        bool Padrao_pespix { get; set; }
    }
}
