/*
 * Maps the DadosEconomizador table: a long Num_de generated by the database under the Key
 * convention, the acting user and time, and a string column JsonEnvio_de.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DadosEconomizador")]
    public interface IDadosEconomizador : IDataBase
    {
        [Key]
        long Num_de { get; set; }
        string UsuarioAcao_de { get; set; }
        DateTime DataAcao_de { get; set; }
        string JsonEnvio_de { get; set; }
    }
}
