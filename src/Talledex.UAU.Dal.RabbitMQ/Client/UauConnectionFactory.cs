using Talledex.UAU.Dal.RabbitMQ.Contracts;
using Polly;
using Polly.Retry;
using RabbitMQ.Client;
using RabbitMQ.Client.Exceptions;
using System;
using System.Net.Sockets;

namespace Talledex.UAU.Dal.RabbitMQ.Client
{
    /// <summary>
    /// Connection com o RabbitMQ
    /// </summary>
    internal class UauConnectionFactory : IUauConnectionFactory
    {
        /// <summary>
        /// Built once in the constructor. Every reconnect reuses the same host, credentials and
        /// port.
        /// </summary>
        private IConnectionFactory connectionFactory;
        /// <summary>
        /// Retries after the first attempt. That makes three connection attempts at most, with
        /// waits of 2 s and then 4 s (2^1, 2^2).
        /// </summary>
        private const int retryCount = 2;

        /// <summary>
        /// Construtor
        /// </summary>
        /// <param name="pUserName"></param>
        /// <param name="pPassWord"></param>
        /// <param name="pHostName"></param>
        public UauConnectionFactory(string pUserName, string pPassWord, string pHostName, int pPort, string pClientCode, bool pTestVersion) : this(pUserName, pPassWord, pHostName, pPort)
        {
            this.ClientCode = pClientCode;
            this.TestVersion = pTestVersion;
        }
        /// <summary>
        /// Serializes TryConnect. Shutdown, block and callback events can call it from broker
        /// threads while a caller is also connecting.
        /// </summary>
        private object syncRoot = new Object();
        /// <summary>
        /// Construtor
        /// </summary>
        /// <param name="pUserName"></param>
        /// <param name="pPassWord"></param>
        /// <param name="pHostName"></param>
        public UauConnectionFactory(string pUserName, string pPassWord, string pHostName, int pPort)
        {
            valueDisposed = false;
            ClientCode = string.Empty;
            TestVersion = false;
            ErrorOccurred = null;

            this.UserName = pUserName;
            this.HostName = pHostName;
            this.PassWord = pPassWord;
            this.Port = pPort;
            // A port of zero or less leaves the library's default port in place.
            if(Port > 0)
                connectionFactory = new ConnectionFactory
                {
                    HostName = HostName,                  
                    UserName = string.IsNullOrEmpty(UserName) ? null : UserName,
                    Password = string.IsNullOrEmpty(PassWord) ? null : PassWord,
                    Port = Port,
                };
            else
                connectionFactory = new ConnectionFactory
                {
                    HostName = HostName,
                    UserName = string.IsNullOrEmpty(UserName) ? null : UserName,
                    Password = string.IsNullOrEmpty(PassWord) ? null : PassWord,
                };
        }

        /// <summary>
        /// Verificar se está com tudo ok
        /// </summary>
        public bool IsConnected { get { return Connection != null && Connection.IsOpen && !valueDisposed; } }


        /// <summary>
        /// Erros ocorridos
        /// </summary>
        public Exception ErrorOccurred { get; private set; }

        private IConnection Connection { get; set; }
        /// <summary>
        /// Nome de utilizador
        /// </summary>
        public string UserName { get; }
        /// <summary>
        /// Nome do host
        /// </summary>
        public string HostName { get; }

        /// <summary>
        /// Senha de bd
        /// </summary>
        public string PassWord { get; }

        /// <summary>
        /// Porta
        /// </summary>
        public int Port { get; }

        /// <summary>
        /// Código do cliente UAU
        /// </summary>
        public string ClientCode { get; }

        /// <summary>
        /// Versão selecionada para o cliente
        /// </summary>
        public bool TestVersion { get; }

        /// <summary>
        /// Criação de um modelo de dados para uso com o RabbitMQ
        /// </summary>
        /// <returns></returns>
        internal IModel CreateModel()
        {
            // Models are only handed out on an open, undisposed connection. The message from the
            // last failed retry, if any, becomes the exception text.
            if (!IsConnected)
                throw new InvalidOperationException(ErrorOccurred?.Message);

            return Connection.CreateModel();
        }

        /// <summary>
        /// Coneção com o RabbitMQ
        /// </summary>
        /// <returns></returns>
        public bool TryConnect()
        {
            lock (syncRoot)
            {
                // Cleared so a previous failure is not reported after a later success.
                ErrorOccurred = null;
                // Only socket and unreachable-broker failures are retried. Any other exception
                // ends the attempt at once, and the catch below turns it into a false result.
                RetryPolicy policy = Policy
                .Handle<SocketException>()
                .Or<BrokerUnreachableException>()
                .WaitAndRetry(retryCount,
                    retryAttemp => TimeSpan.FromSeconds(Math.Pow(2, retryAttemp)),
                    (ex, time) =>
                    {
                        // The innermost exception is used because broker errors wrap the real
                        // socket cause.
                        Exception inner = ex;
                        while (inner.InnerException != null)
                            inner = inner.InnerException;

                        string text = $"{time.TotalSeconds:n1}";
                        string msg = $"O cliente RabbitMQ não pôde se conectar após {text}s ({inner.Message})";

                        // Overwritten on each retry, so only the last wait's error survives.
                        ErrorOccurred = new Exception($"{inner.Message} - {msg}", inner);
                    });

                if (Connection != null)
                {
                    // The previous connection is released before a new one replaces it. Its own
                    // events call this method on its loop thread, which its Dispose waits for, so it
                    // is disposed on another thread.
                    IConnection anterior = Connection;
                    anterior.ConnectionShutdown -= OnConnectionShutdown;
                    anterior.CallbackException -= OnCallbackException;
                    anterior.ConnectionBlocked -= OnConnectionBlocked;
                    System.Threading.Tasks.Task.Run(() => anterior.Dispose());
                    Connection = null;
                }

                try
                {
                    policy.Execute(() =>
                    {
                        Connection = connectionFactory.CreateConnection();
                    });
                }
                catch (Exception ex)
                {
                    // Reached when every attempt failed or a non-retried error occurred.
                    // ErrorOccurred then holds the last retried error, or else that exception.
                    ErrorOccurred = ErrorOccurred ?? ex;
                    return false;
                }

                if (IsConnected)
                {
                    // Handlers are attached only to an open connection. Each of them calls
                    // TryConnect again, which keeps the client reconnecting.
                    Connection.ConnectionShutdown += OnConnectionShutdown;
                    Connection.CallbackException += OnCallbackException;
                    Connection.ConnectionBlocked += OnConnectionBlocked;
                }
                return true;
            }
        }

        private void OnConnectionBlocked(object sender, global::RabbitMQ.Client.Events.ConnectionBlockedEventArgs e)
        {
            // After Dispose, events raised while the connection closes must not start a new
            // connection.
            if (valueDisposed) return;
            TryConnect();
        }
        private void OnCallbackException(object sender, global::RabbitMQ.Client.Events.CallbackExceptionEventArgs e)
        {
            if (valueDisposed) return;
            TryConnect();
        }

        private void OnConnectionShutdown(object sender, ShutdownEventArgs e)
        {
            if (valueDisposed) return;
            TryConnect();
        }

        #region IDisposable Support
        /// <summary>
        /// Set by Dispose. From then on IsConnected is false, and the event handlers do not
        /// reconnect.
        /// </summary>
        private bool valueDisposed;
        public void Dispose()
        {
            dispose(true);
        }
        // This code added to correctly implement the disposable pattern.
        private void dispose(bool disposed)
        {
            if (disposed)
            {
                if (Connection != null)
                {
                    // Handlers are detached before disposing the connection, so its own shutdown
                    // event does not trigger a reconnect.
                    Connection.ConnectionShutdown -= OnConnectionShutdown;
                    Connection.CallbackException -= OnCallbackException;
                    Connection.ConnectionBlocked -= OnConnectionBlocked;
                    Connection.Dispose();
                }
                valueDisposed = true;
            }
            // Called from both Dispose and the finalizer.
            GC.SuppressFinalize(this);
        }

        // This code added to correctly implement the disposable pattern.
        ~UauConnectionFactory()
        {
            // Este código não deve ser alterado. Coloque o código de limpeza em Dispose(bool disposing) acima.
            dispose(false);
        }
        #endregion
    }
}
