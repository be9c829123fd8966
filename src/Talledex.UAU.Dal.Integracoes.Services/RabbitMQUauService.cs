/*
 * Keeps RabbitMQUAU configuration rows and the LogEntradaRabbitMQ and LogSaidaRabbitMQ logs
 * through the base class's SelectAll, Insert, Update and Delete helpers and Dapper queries. Each
 * insert, update or delete of a configuration calls InSetupFactory.RabbitMQResetStart before
 * writing; log inserts do not.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Common;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Extensions;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    class RabbitMQUauService : UauSqlServiceBase, IRabbitMQUauService
    {
        public RabbitMQUauService(IDbTransaction transaction)
            : base(transaction)
        {
        }

        /// <summary>
        /// The default -1 returns every configuration through SelectAll. Any other number filters
        /// by Num_rmq and yields an empty sequence when none matches.
        /// </summary>
        public IEnumerable<IRabbitMQUAU> ConsultarConfiguracao(int Num_rmq = -1)
        {
            if (Num_rmq == -1)
                return SelectAll<RabbitMQUAU>();
            else
                return UAUConnection.Query<RabbitMQUAU>("SELECT * FROM RabbitMQUAU WHERE Num_rmq = @Num_rmq", new { Num_rmq }, UAUTransaction, true);
        }

        /// <summary>
        /// Filters only when both dates are given, and BETWEEN includes both ends. If either date
        /// is null, every log row is returned through GetAll.
        /// </summary>
        public IEnumerable<ILogEntradaRabbitMQ> ConsultarLogEntrada(DateTime? DataInicial, DateTime? DataFinal)
        {
            if (DataInicial != null && DataFinal != null)
                return UAUConnection.Query<LogEntradaRabbitMQ>("SELECT * FROM LogEntradaRabbitMQ AS Entrada WHERE Entrada.Data_logentmq BETWEEN @Inicio AND @Fim", new
                {
                    Inicio = DataInicial.GetValueOrDefault(),
                    Fim = DataFinal.GetValueOrDefault(),
                }, UAUTransaction, true);
            else
                return UAUConnection.GetAll<LogEntradaRabbitMQ>();
        }

        /// <summary>
        /// Same rule as ConsultarLogEntrada, applied to LogSaidaRabbitMQ and Data_logsaimq.
        /// </summary>
        public IEnumerable<ILogSaidaRabbitMQ> ConsultarLogSaida(DateTime? DataInicial, DateTime? DataFinal)
        {
            if (DataInicial != null && DataFinal != null)
                return UAUConnection.Query<LogSaidaRabbitMQ>("SELECT * FROM LogSaidaRabbitMQ AS Saida WHERE Saida.Data_logsaimq BETWEEN @Inicio AND @Fim", new
                {
                    Inicio = DataInicial.GetValueOrDefault(),
                    Fim = DataFinal.GetValueOrDefault(),
                }, UAUTransaction, true);
            else
                return UAUConnection.GetAll<LogSaidaRabbitMQ>();
        }

        /// <summary>
        /// The type parameter named IRabbitMQUAU hides the interface of that name, so value is
        /// unconstrained and the as cast gives null for any argument that is not a RabbitMQUAU. The
        /// reset call comes first, so it runs even if the delete then fails.
        /// </summary>
        public void ExcluirRabbitMQ<IRabbitMQUAU>(IRabbitMQUAU value)
        {
            InSetupFactory.RabbitMQResetStart();
            Delete(value as RabbitMQUAU);
        }

        /// <summary>
        /// The type parameter is unconstrained, so a value that is not a LogEntradaRabbitMQ reaches
        /// Insert as null.
        /// </summary>
        public long InserirLogEntrada<ILogEntradaRabbitMQ>(ILogEntradaRabbitMQ value)
        {
            return Insert(value as LogEntradaRabbitMQ);
        }

        public long InserirLogSaida<ILogSaidaRabbitMQ>(ILogSaidaRabbitMQ value)
        {
            return Insert(value as LogSaidaRabbitMQ);
        }

        public long InserirRabbitMQ<IRabbitMQUAU>(IRabbitMQUAU value)
        {
            InSetupFactory.RabbitMQResetStart();
            return Insert(value as RabbitMQUAU);
        }

        public void AlterarRabbitMQ<IRabbitMQUAU>(IRabbitMQUAU value)
        {
            InSetupFactory.RabbitMQResetStart();
            Update(value as RabbitMQUAU);
        }
    }
}
