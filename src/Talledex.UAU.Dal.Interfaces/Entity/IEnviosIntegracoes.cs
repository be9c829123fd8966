/*
 * Maps EnviosIntegracoes rows recording who acted, when, what was sent, and its origin and
 * destination.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("EnviosIntegracoes")]
    public interface IEnviosIntegracoes : IDataBase
    {
        /// <summary>
        /// Num_ei is a long but carries no Key attribute.
        /// </summary>
        long Num_ei { get; set; }

        string UsuarioAcao_ei { get; set; }

        DateTime DataAcao_ei { get; set; }

        string DadosEnvio_ei { get; set; }

        string OrigemEnvio_ei { get; set; }

        string DestinoEnvio_ei { get; set; }
    }
}
