/*
 * Holds one RabbitMQUAU row keyed by Num_rmq, with host, port, user and password values for a
 * RabbitMQ connection and creation and change audit columns.
 */
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Service;
using Talledex.UAU.Dal.Entity;
using System;
using System.Data.SqlClient;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RabbitMQUAU")]
    public interface IRabbitMQUAU : IDataBase
    {
        [Key]
        int Num_rmq { get; set; }
        string Host_rmq { get; set; }
        int Porta_rmq { get; set; }
        string User_rmq { get; set; }
        string Senha_rmq { get; set; }
        DateTime DataCriacao_rmq { get; set; }
        string UsuarioCriacao_rmq { get; set; }
        /// <summary>
        /// DataAlteracao_rmq is nullable while DataCriacao_rmq is not, so only the change date can
        /// be null.
        /// </summary>
        DateTime? DataAlteracao_rmq { get; set; }
        string UsuarioAlteracao_rmq { get; set; }
    }

}
