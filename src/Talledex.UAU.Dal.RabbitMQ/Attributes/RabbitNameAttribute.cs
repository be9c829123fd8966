/*
 * Attribute that carries one settable queue name string.
 */
using System;

namespace Talledex.UAU.Dal.RabbitMQ.Attributes
{
    public class RabbitNameAttribute :Attribute
    {
        public RabbitNameAttribute()
        {
            // Starts empty, not null, when no name is given.
            QueueName = string.Empty;
        }
        public RabbitNameAttribute(string queueName)
        {
            QueueName = queueName;
        }
        public string QueueName { get; set; }   
    }
}
