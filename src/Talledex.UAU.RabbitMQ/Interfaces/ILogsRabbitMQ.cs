/*
 * Declares reads and writes of RabbitMQ entry and exit log records: full listings, listings
 * bounded by a start and end date, and saving one record of each kind.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.RabbitMQ.Interfaces
{
    public interface ILogsRabbitMQ
    {
        #region Consulta
        IEnumerable<ILogEntradaRabbitMQ> ConsultarTodosLogsEntrada();

        IEnumerable<ILogSaidaRabbitMQ> ConsultarTodosLogsSaida();

        IEnumerable<ILogEntradaRabbitMQ> ConsultarLogsEntrada(DateTime Inicial, DateTime Final);

        IEnumerable<ILogSaidaRabbitMQ> ConsultarLogsSaida(DateTime Inicial, DateTime Final);

        #endregion
        #region Gravar
        void GravarLogEntrada(ILogEntradaRabbitMQ value);

        void GravarLogSaida(ILogSaidaRabbitMQ value);
        #endregion
    }
}
