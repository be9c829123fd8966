/*
 * Implements the log reads and writes over SQL. Each method opens its own unit of work, takes an
 * IRabbitMQUauService from it and delegates to that service, so calls share no state. Writes wrap
 * the insert in Begin and Commit, while reads run without either.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.RabbitMQ.Interfaces;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.RabbitMQ.RabbitMQ
{
    public class LogsRabbitMQ : ILogsRabbitMQ
    {
        #region - Methods -
        public IEnumerable<ILogEntradaRabbitMQ> ConsultarLogsEntrada(DateTime Inicial, DateTime Final)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();

                // The sequence is returned from inside the using block, so the unit of work is
                // disposed as soon as this method returns.
                return script.ConsultarLogEntrada(Inicial, Final);
            }
        }

        public IEnumerable<ILogSaidaRabbitMQ> ConsultarLogsSaida(DateTime Inicial, DateTime Final)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();

                return script.ConsultarLogSaida(Inicial, Final);
            }
        }

        public IEnumerable<ILogEntradaRabbitMQ> ConsultarTodosLogsEntrada()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();

                // Null start and end dates are passed in place of a range; ConsultarLogsEntrada
                // makes the same service call with real dates.
                return script.ConsultarLogEntrada(null, null);
            }
        }

        public IEnumerable<ILogSaidaRabbitMQ> ConsultarTodosLogsSaida()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();

                // Mirrors ConsultarTodosLogsEntrada for exit logs, passing null for both dates.
                return script.ConsultarLogSaida(null, null);
            }
        }

        public void GravarLogEntrada(ILogEntradaRabbitMQ value)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();
                // Begin must come before the insert and Commit after it; if the insert throws,
                // Commit is skipped and the unit of work is disposed without committing.
                uow.Begin();
                script.InserirLogEntrada(value);
                uow.Commit();
            }
        }

        public void GravarLogSaida(ILogSaidaRabbitMQ value)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var script = uow.NewService<IRabbitMQUauService>();
                uow.Begin();
                script.InserirLogSaida(value);
                uow.Commit();
            }
        }
        #endregion

    }
}
