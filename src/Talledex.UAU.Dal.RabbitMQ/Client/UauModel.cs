using Talledex.UAU.Dal.RabbitMQ.Common;
using Talledex.UAU.Dal.RabbitMQ.Contracts;
using Newtonsoft.Json;
using RabbitMQ.Client;
using RabbitMQ.Client.Events;
using System;
using System.Collections.Generic;
using System.Text;

namespace Talledex.UAU.Dal.RabbitMQ.Client
{
    /// <summary>
    /// Mapear a Queue a ser utilizada
    /// </summary>
    internal class UauModel : IUauModel, IUauRabbitTransaction
    {
        /// <summary>
        /// Cleared on Dispose. Nothing shown adds consumers to it.
        /// </summary>
        private List<EventingBasicConsumer> listBasicConsumers;
        public UauModel(string pQueue, IUauConnectionFactory pfactory)
        {
            // Holds the final name, already prefixed by RabbitFactoryEx.CreateModel when a client
            // code is set.
            Queue = pQueue;
            /*configurações default*/
            Durable = false;
            Exclusive = false;
            AutoDelete = false;
            Arguments = null;
            // Must be a UauConnectionFactory, because CreateModel casts to it.
            Connection = pfactory;
            listBasicConsumers = new List<EventingBasicConsumer>();
        }
        /// <summary>
        /// Conexão com o rabbitMQ
        /// </summary>
        public IUauConnectionFactory Connection { get; private set; }
        /// <summary>
        /// Nome da queue mapeada
        /// </summary>
        public string Queue { get; }
        /// <summary>
        /// Tornar persistente ?
        /// </summary>
        public bool Durable { get; set; }
        /// <summary>
        /// Tornar privada ?
        /// </summary>
        public bool Exclusive { get; set; }
        /// <summary>
        /// Vai deletar com o host bd ?
        /// </summary>
        public bool AutoDelete { get; set; }
        /// <summary>
        /// Propriedades especiais
        /// </summary>
        public IDictionary<string, object> Arguments { get; set; }

        /// <summary>
        /// Referência de quantos podem escutar
        /// </summary>
        public uint ConsumerCount
        {
            get
            {
                // After Dispose the count is reported as 0 without contacting the broker.
                if (valueDisposed) return 0;
                // Declaring the queue here creates it if missing, so counting a new name gives 0
                // rather than an error.
                var model = CreateModel();
                try
                {
                    return model.ConsumerCount(Queue);
                }
                catch
                {
                    // Broker errors also read as 0, so 0 does not prove the queue is empty.
                    return 0;
                }
                finally
                {
                    model.Dispose();
                }
            }
        }
        /// <summary>
        /// Referência a quantidade de mensagens disponíveis para leitura
        /// </summary>
        public uint MessageCount
        {
            get
            {
                if (valueDisposed) return 0;
                var model = CreateModel();
                try
                {
                    return model.MessageCount(Queue);
                }
                catch
                {
                    return 0;
                }
                finally
                {
                    model.Dispose();
                }
            }
        }
        /// <summary>
        /// Publicar um texto en cima da queue
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public UauPublishResult Publish(string value)
        {
            // The string is JSON-serialized like any other value, so it travels quoted.
            // Received<string> reverses this.
            return this.Publish<string>(value);
        }
        /// <summary>
        /// Realizar a publicação de um texto em cima da queue
        /// </summary>
        /// <param name="value"></param>
        public UauPublishResult Publish<T>(T value)
        {
            // A fresh channel is used per call and closed at the end. CreateModel throws when not
            // connected, before the try, so that case escapes as an exception.
            using (IModel model = this.CreateModel())
            {
                try
                {
                    /*
                     * Todas as queues são criadas automaticamente em 
                     * direção ao default como o exchange 
                     * Conhecido por AMP default exchange
                     * (exchange-direct)
                     * exchangeName = vazio
                     */
                    string _msg = JsonConvert.SerializeObject(value);
                    var body = Encoding.UTF8.GetBytes(_msg);
                    // An empty exchange name with the queue as routing key delivers straight to
                    // that queue. No message properties are set.
                    model.BasicPublish(string.Empty, Queue, null, body);
                    return new UauPublishResult();
                }
                catch (Exception ex)
                {
                    return new UauPublishResult(ex);
                }
            }
        }
        /// <summary>
        /// Recuperar todos os valores publicados em cima da queue
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <returns></returns>
        public UauReceivedResult<T[]> ReceivedAll<T>()
        {
            // Channel creation and the first BasicGet run outside the try, so their errors
            // propagate to the caller.
            using (IModel model = this.CreateModel())
            {
                // Messages are acknowledged together only after all have been read. If one fails to
                // deserialize, none is acknowledged, so closing the channel returns them to the queue.
                BasicGetResult result = model.BasicGet(Queue, false);
                List<T> listValue = new List<T>();
                ulong lastDeliveryTag = 0;
                try
                {
                    // BasicGet returns null when the queue is empty, which ends the loop. An empty
                    // queue yields an empty array with Success true.
                    while (result != null)
                    {
                        T _msg = JsonConvert.DeserializeObject<T>(Encoding.UTF8.GetString(result.Body.ToArray()));
                        listValue.Add(_msg);
                        lastDeliveryTag = result.DeliveryTag;
                        result = model.BasicGet(Queue, false);
                    }
                    if (lastDeliveryTag > 0)
                        model.BasicAck(lastDeliveryTag, true);
                    return new UauReceivedResult<T[]>(listValue.ToArray());
                }
                catch (Exception ex)
                {
                    return new UauReceivedResult<T[]>(ex);
                }
            }
        }
        /// <summary>
        /// Recuperar o valor publicado sobre a tila
        /// </summary>
        /// <returns></returns>
        public UauReceivedResult<string> Received()
        {
            return this.Received<string>();
        }
        /// <summary>
        /// Recuperar o valor publicado sobre a tila
        /// </summary>
        /// <returns></returns>
        public UauReceivedResult<T> Received<T>()
        {
            using (IModel model = this.CreateModel())
            {
                // autoAck true removes the message, even if deserializing it then fails.
                BasicGetResult result = model.BasicGet(Queue, true);
                try
                {
                    // On an empty queue, result is null. The resulting exception comes back as an
                    // unsuccessful result instead of being thrown.
                    T _msg = JsonConvert.DeserializeObject<T>(Encoding.UTF8.GetString(result.Body.ToArray()));
                    return new UauReceivedResult<T>(_msg);
                }
                catch (Exception ex)
                {
                    return new UauReceivedResult<T>(ex);
                }
            }
        }
        /// <summary>
        /// Remover queue do Broka
        /// </summary>
        /// <returns></returns>
        public bool RemoveQueue()
        {
            using (IModel model = this.CreateModel())
            {
                try
                {
                    // ifUnused and ifEmpty are false, so the queue is deleted even with consumers
                    // or pending messages.
                    model.QueueDelete(Queue, false, false);
                    return true;
                }
                catch (Exception)
                {
                    return false;
                }
            }
        }
        /// <summary>
        /// Criar uma conexão com o model (queue)
        /// </summary>
        /// <returns></returns>
        private IModel CreateModel()
        {
            // Every operation opens its own channel and redeclares the queue with this model's
            // settings first.
            IModel model = (Connection as UauConnectionFactory).CreateModel();
            model.QueueDeclare(Queue, Durable, Exclusive, AutoDelete, this.Arguments);
            return model;
        }

        #region IDisposable Support
        private bool valueDisposed;

        /// <summary>
        /// Methado de Dispose do Objeto
        /// </summary>
        /// <param name="disposed"></param>
        private void dispose(bool disposed)
        {
            if (disposed)
            {
                listBasicConsumers.Clear();
                // After this, the count properties return 0. Publish and receive still work while
                // the connection is open.
                valueDisposed = true;
            }
            GC.SuppressFinalize(this);
        }
        public void Dispose()
        {
            dispose(true);
        }
        // This code added to correctly implement the disposable pattern.
        ~UauModel()
        {
            // Este código não deve ser alterado. Coloque o código de limpeza em Dispose(bool disposing) acima.
            dispose(false);
        }
        #endregion
        public void Begin()
        {

        }
        public void Commit()
        {

        }
        public void RollBack()
        {

        }
    }
}
