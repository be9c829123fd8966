/*
 * Builds the unit of work for one backend and exposes it through GetRabbitMQ and GetSqlServer.
 * After construction exactly one of the two fields is set and the other is null, so the getter for
 * the backend that was not chosen returns null. The SQL path creates a UauSqlUnitOfWork from the
 * connection arguments, and the RabbitMQ path connects to the broker when one is configured.
 */
using System;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Contracts.UnitOfWork;
using dll_Contratos = Talledex.UAU.Dal.Contracts;
using dll_Core = Talledex.UAU.Dal.Core;
using dll_RabbitMQ = Talledex.UAU.Dal.RabbitMQ;

namespace Talledex.UAU.Dal.Core
{
    internal class UauUnitOfWorkFactory : dll_Contratos.UnitOfWork.IUauUnitOfWorkFactory
    {
        private dll_Contratos.IUauRabbitMQUnitOfWork RabbitMQValue;
        private dll_Contratos.IUauSqlUnitOfWork SqlServerValue;

        public UauUnitOfWorkFactory(DalType tipo, string idConnection, string server, string catalog, int? timeOut, bool usaPadrao)
        {
            // This constructor only builds SQL Server units of work, so a request for RabbitMQ is
            // rejected up front.
            if (tipo == DalType.RabbitMQ)
                throw new ArgumentException("Construtor usado para fabrica do RabbitMQ não é válido. Verifique os parametros utilizados.");

            this.ConstrutorSqlServer(idConnection, server, catalog, timeOut, usaPadrao);
        }

        public UauUnitOfWorkFactory(DalType tipo, dll_Contratos.Services.IRabbitMQSetup rabbitInformation)
        {
            // Any type other than RabbitMQ ignores rabbitInformation and builds a SQL unit of work
            // with no connection id, server, catalog or timeout, and with usaPadrao true.
            if (tipo == DalType.RabbitMQ)
                this.ConstrutorRabbitMQ(rabbitInformation);
            else
                this.ConstrutorSqlServer(null, null, null, null, true);
        }

        private void ConstrutorSqlServer(string idConnection, string server, string catalog, int? timeOut, bool usaPadrao)
        {
            this.RabbitMQValue = null;
            this.SqlServerValue = new dll_Core.SqlServer.Contracts.UauSqlUnitOfWork(idConnection, server, catalog, timeOut, usaPadrao);
        }

        private void ConstrutorRabbitMQ(IRabbitMQSetup rabbitInformation)
        {
            #region RabbitMQ

            if (rabbitInformation.ExistsRabbitMQ)
            {
                var fac = dll_RabbitMQ.Factory.RabbitFactoryEx.CreateConnection(rabbitInformation.Host, rabbitInformation.User, rabbitInformation.PassWord, rabbitInformation.Port, rabbitInformation.CodigoCliente, rabbitInformation.VersaoTeste);
                fac.TryConnect();
                // A failed connection surfaces the factory's recorded error instead of building a
                // unit of work over a connection that never opened.
                if (!fac.IsConnected)
                    throw fac.ErrorOccurred;

                this.RabbitMQValue = new dll_Core.Rabbit.Contracts.UauRabbitUnitOfWork(fac);
            }
            else
                this.RabbitMQValue = new dll_Core.Rabbit.Contracts.UauRabbitUnitOfWorkSql();

            #endregion

            #region SQL

            this.SqlServerValue = null;

            #endregion
        }

        public dll_Contratos.IUauRabbitMQUnitOfWork GetRabbitMQ()
        {
            return this.RabbitMQValue;
        }

        public dll_Contratos.IUauSqlUnitOfWork GetSqlServer()
        {
            return this.SqlServerValue;
        }
    }
}
