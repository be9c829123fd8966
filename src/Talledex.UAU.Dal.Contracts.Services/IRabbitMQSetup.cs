/*
 * Declares read-only RabbitMQ connection settings: host, port, user and password, plus a client
 * code and two bool flags.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRabbitMQSetup
    {
        bool ExistsRabbitMQ { get; }
        int Port { get; }
        string Host { get; }
        string User { get; }
        string PassWord { get; }
        string CodigoCliente { get; }
        bool VersaoTeste { get; }
    }

}
