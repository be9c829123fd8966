namespace Talledex.UAU.Dal.Core.Rabbit.Contracts
{
    /// <summary>
    /// The transaction part of the RabbitMQ unit of work: messages are published as they are
    /// sent, so Begin, Commit and Abort only mark whether a transaction is open.
    /// </summary>
    partial class UauRabbitUnitOfWork
    {
        private bool beginOpen;

        public void Begin()
        {
            this.beginOpen = true;
        }

        public bool IsBeginOpen()
        {
            return this.beginOpen;
        }

        public void Commit()
        {
            this.beginOpen = false;
        }

        public void Abort()
        {
            this.beginOpen = false;
        }
    }
}
