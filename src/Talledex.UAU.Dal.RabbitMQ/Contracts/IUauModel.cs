using Talledex.UAU.Dal.RabbitMQ.Common;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.RabbitMQ.Contracts
{
    /// <summary>
    /// Mapear a Queue a ser utilizada
    /// </summary>
    public interface IUauModel : IDisposable
    {
        /// <summary>
        /// Conexão com o rabbitMQ
        /// </summary>
        IUauConnectionFactory Connection { get; }
        /// <summary>
        /// Nome da queue mapeada
        /// </summary>
        string Queue { get; }
        /// <summary>
        /// Tornar persistente ?
        /// </summary>
        bool Durable { get; set; }
        /// <summary>
        /// Tornar privada ?
        /// </summary>
        bool Exclusive { get; set; }
        /// <summary>
        /// Vai deletar com o host bd ?
        /// </summary>
        bool AutoDelete { get; set; }
        /// <summary>
        /// Propriedades especiais
        /// </summary>
        IDictionary<string, object> Arguments { get; set; }

        /// <summary>
        /// Referência de quantos podem escutar
        /// </summary>
        uint ConsumerCount { get; }
        /// <summary>
        /// Referência a quantidade de mensagens disponíveis para leitura
        /// </summary>
        uint MessageCount { get; }

        /// <summary>
        /// Remover queue do Broka
        /// </summary>
        /// <returns></returns>
        bool RemoveQueue();

        /// <summary>
        /// Publicar um texto en cima da queue
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        UauPublishResult Publish(string value);

        /// <summary>
        /// Realizar a publicação de um texto em cima da queue
        /// </summary>
        /// <param name="value"></param>
        UauPublishResult Publish<T>(T value);


        /// <summary>
        /// Recuperar o valor publicado sobre a tila
        /// </summary>
        /// <returns></returns>
        UauReceivedResult<string> Received();
        /// <summary>
        /// Recuperar o valor publicado sobre a tila
        /// </summary>
        /// <returns></returns>
        UauReceivedResult<T> Received<T>();

        /// <summary>
        /// Recuperar todos os valores publicados em cima da queue
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <returns></returns>
        UauReceivedResult<T[]> ReceivedAll<T>();
    }
}
