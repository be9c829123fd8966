/*
 * Reads RabbitMQ entry or exit log records for a date range and turns them into models of the
 * caller's type T. The records come from an ILogsRabbitMQ instance kept in a static field, which
 * the LogsRabbitMQServico property creates on first access. Because the field is plain static,
 * that one instance is shared by every object of this class and by every thread, and nothing here
 * resets it. ConsultarLogs reads only one log kind per call, and each model it builds records
 * which kind it came from.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Geral.AppService.Integracao.RabbitMQ.Interfaces;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.RabbitMQ.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Geral.AppService.Integracao.RabbitMQ
{
    /// <summary>
    /// Classe para gerenciar os logs do sistema RabbitMQUAU
    /// </summary>
    public class LogsRabbitMQUAUService : ServicesBase, IDisposable
    {
        #region Variaveis
        /// <summary>
        /// Shared process-wide; Dispose does not clear it, so the instance made on first use stays
        /// for the life of the process.
        /// </summary>
        private static ILogsRabbitMQ valueLogsRabbitMQ = null;
        protected ILogsRabbitMQ LogsRabbitMQServico
        {
            get
            {
                if (valueLogsRabbitMQ == null)
                {
                    valueLogsRabbitMQ = FabricaServicos.CriarInstanciaObjeto<ILogsRabbitMQ>();
                }

                return valueLogsRabbitMQ;
            }
        }
        #endregion

        #region Metodos

        /// <summary>
        /// Retorna lista de logs apartir das data inicial e final
        /// </summary>
        /// <typeparam name="T">Model do sistema</typeparam>
        /// <param name="Inicial">Data Inicial opcional mas se preencher tem que enviar o final</param>
        /// <param name="Final">Data Final opcional mas se preencher tem que enviar o inicial</param>
        /// <returns></returns>
        public List<T> ConsultarLogs<T>(DateTime? Inicial = null, DateTime? Final = null, bool isEntrada = true) where T : class, ILogsRabbitMQUAU
        {
            List<T> retorno = new List<T>();

            // Both dates are required. If either is null the method skips the query and returns an
            // empty list, for example Inicial set with Final null.
            if (Inicial.HasValue && Final.HasValue)
            {
                if (isEntrada)
                {
                    // ToArray loads the whole result before the loop builds one new T per record.
                    foreach (ILogEntradaRabbitMQ entrada in LogsRabbitMQServico.ConsultarLogsEntrada(Inicial.Value, Final.Value).ToArray())
                    {
                        T mod = Activator.CreateInstance<T>();
                        mod.IdLog = entrada.NumRabbitMQ_logentmq;
                        mod.Mensagem = entrada.Mensagem_logentmq;
                        mod.Status = entrada.Status_logentmq;
                        mod.Fila = entrada.Fila_logentmq;
                        mod.Data = entrada.Data_logentmq;
                        // The flag and its text are set together: true with "Entrada" here, false
                        // with "Saida" in the exit branch.
                        mod.LogEntradaSaida = true;
                        mod.DescricaoLogEntradaSaida = "Entrada";
                        retorno.Add(mod);
                    }
                }
                else
                {
                    foreach (ILogSaidaRabbitMQ saida in LogsRabbitMQServico.ConsultarLogsSaida(Inicial.Value, Final.Value).ToArray())
                    {
                        T mod = Activator.CreateInstance<T>();
                        mod.IdLog = saida.NumRabbitMQ_logsaimq;
                        mod.Mensagem = saida.Mensagem_logsaimq;
                        mod.Status = saida.Status_logsaimq;
                        mod.Fila = saida.Fila_logsaimq;
                        mod.Data = saida.Data_logsaimq;
                        mod.LogEntradaSaida = false;
                        mod.DescricaoLogEntradaSaida = "Saida";
                        retorno.Add(mod);
                    }
                }
            }

            // Never null; the list is empty when no dates are given or no records match.
            return retorno;
        }

        public void Dispose()
        {
            // Only suppresses finalization; the shared log service instance is left in place.
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
