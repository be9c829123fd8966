/*
 * Read-write contract for a log row: an int id, an optional date, a Fila string, a status byte
 * with its text, a flag with its text, and a message.
 */
using System;

namespace Talledex.UAU.Geral.AppService.Integracao.RabbitMQ.Interfaces
{
    public interface ILogsRabbitMQUAU
    {
        int IdLog { get; set; }
        DateTime? Data { get; set; }
        string Fila { get; set; }
        string DescricaoStatus { get; set; }
        Byte Status { get; set; }
        string DescricaoLogEntradaSaida { get; set; }
        bool LogEntradaSaida { get; set; }
        string Mensagem { get; set; }
    }
}
