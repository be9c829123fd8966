/*
 * Defines DalType with two members and a factory that supplies a unit of work, with one method for
 * SQL Server and one for RabbitMQ.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.UnitOfWork
{
    public enum DalType
    {
        SqlServer,
        RabbitMQ
    }

    public interface IUauUnitOfWorkFactory
    {
        IUauRabbitMQUnitOfWork GetRabbitMQ();

        IUauSqlUnitOfWork GetSqlServer();
    }
}
