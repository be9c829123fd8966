/*
 * Base class for services that work through a channel. The constructor stores the channel, and
 * Connection is read from that channel on each access. The finalizer calls dispose(false), which
 * only runs the inherited cleanup.
 */
using System.Data.SqlClient;
using Talledex.UAU.Dal.Core.Common;
using Talledex.UAU.Dal.RabbitMQ.Contracts;

namespace Talledex.UAU.Dal.Core.Rabbit.Contracts
{
    public abstract class UauRabbitServiceBase : UauBase
    {
        public UauRabbitServiceBase(IUauModel pChannel)
        {
            this.Channel = pChannel;
        }

        /// <summary>
        /// This is not cached, so it always reflects the channel's current connection factory.
        /// </summary>
        protected IUauConnectionFactory Connection
        {
            get { return this.Channel.Connection; }
        }

        protected IUauModel Channel
        {
            get; private set;
        }

        internal override void dispose(bool disposing)
        {
            base.dispose(disposing);
        }

        ~UauRabbitServiceBase()
        {
            this.dispose(false);
        }
    }
}
