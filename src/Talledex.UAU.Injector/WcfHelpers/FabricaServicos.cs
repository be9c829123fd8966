using System;
using System.Configuration;
using System.Linq;
using System.ServiceModel;

namespace UAU.Infra.WcfHelpers
{
    /// <summary>
    /// Notice of a new version, which an application server opens beside its services.
    /// </summary>
    [ServiceContract]
    public interface INotificacaoAtualizacao
    {
        [OperationContract(IsOneWay = true)]
        void NotificarAtualizacao();
    }

    /// <summary>
    /// Client side of the services of the application server (net.tcp, as the other hosts of the
    /// system). appSettings "ServidoresAplicacao" holds the base address of each server, separated
    /// by ";" (e.g. net.tcp://host:port/UAU/); each contract answers at that base plus its name
    /// without the leading "I" (ICalculoParcelasProUAU at .../CalculoParcelasProUAU).
    /// </summary>
    public static class FabricaServicos
    {
        const string ChaveServidores = "ServidoresAplicacao";

        /// <summary>
        /// Opens a channel to contract T on the first configured server.
        /// </summary>
        public static T CriarInstanciaServico<T>() where T : class
        {
            var servidor = Servidores().FirstOrDefault();
            if (servidor == null)
            {
                throw new ConfigurationErrorsException($"O endereço do servidor de aplicação não foi configurado (appSettings \"{ChaveServidores}\").");
            }
            return CriarCanal<T>(servidor);
        }

        /// <summary>
        /// Tells every configured server that a new version was installed. Nothing is sent when no
        /// server is configured.
        /// </summary>
        public static void NotificarServidoresDeAtualizacao()
        {
            foreach (var servidor in Servidores())
            {
                var canal = CriarCanal<INotificacaoAtualizacao>(servidor);
                var comunicacao = (ICommunicationObject)canal;
                try
                {
                    canal.NotificarAtualizacao();
                    comunicacao.Close();
                }
                catch
                {
                    comunicacao.Abort();
                    throw;
                }
            }
        }

        static string[] Servidores()
        {
            return (ConfigurationManager.AppSettings[ChaveServidores] ?? "")
                .Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(s => s.Trim())
                .Where(s => s.Length > 0)
                .ToArray();
        }

        static T CriarCanal<T>(string servidor) where T : class
        {
            var nome = typeof(T).Name;
            if (nome.Length > 1 && nome[0] == 'I' && char.IsUpper(nome[1]))
            {
                nome = nome.Substring(1);
            }
            var endereco = new Uri(new Uri(servidor.EndsWith("/") ? servidor : servidor + "/"), nome);
            var fabrica = new ChannelFactory<T>(new NetTcpBinding(SecurityMode.None), new EndpointAddress(endereco));
            return fabrica.CreateChannel();
        }
    }
}
