/*
 * Read-write contract for connection settings, a host, an int port, a user and a Senha string,
 * plus creation and change audit fields.
 */
using System;

namespace Talledex.UAU.Geral.AppService.Integracao.RabbitMQ.Interfaces
{
    public interface IRabbitMQUAUModel
    {
        int IdConfiguracao { get; set; }
        int Porta { get; set; }
        string Host { get; set; }
        string Usuario { get; set; }
        string Senha { get; set; }
        DateTime DataCriacao_rmq { get; set; }
        string UsuarioCriacao_rmq { get; set; }
        DateTime DataAlteracao_rmq { get; set; }
        string UsuarioAlteracao_rmq { get; set; }
    }
}
