/*
 * Declares storage of RabbitMQ configuration rows and of inbound and outbound log entries; the log
 * reads take two optional dates.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRabbitMQUauService
    {
        System.Collections.Generic.IEnumerable<ILogEntradaRabbitMQ> ConsultarLogEntrada(DateTime? DataInicial, DateTime? DataFinal);
        System.Collections.Generic.IEnumerable<ILogSaidaRabbitMQ> ConsultarLogSaida(DateTime? DataInicial, DateTime? DataFinal);
        /// <summary>
        /// Callers that omit Num_rmq pass -1.
        /// </summary>
        System.Collections.Generic.IEnumerable<IRabbitMQUAU> ConsultarConfiguracao(int Num_rmq = -1);
        /// <summary>
        /// IRabbitMQUAU here is the method's own type parameter, which hides the imported interface
        /// of that name, so any type is accepted; the same holds for the exclude, alter and log
        /// insert methods.
        /// </summary>
        long InserirRabbitMQ<IRabbitMQUAU>(IRabbitMQUAU value);
        void ExcluirRabbitMQ<IRabbitMQUAU>(IRabbitMQUAU value);
        void AlterarRabbitMQ<IRabbitMQUAU>(IRabbitMQUAU value);
        long InserirLogEntrada<ILogEntradaRabbitMQ>(ILogEntradaRabbitMQ value);
        long InserirLogSaida<ILogSaidaRabbitMQ>(ILogSaidaRabbitMQ value);
    }
}
