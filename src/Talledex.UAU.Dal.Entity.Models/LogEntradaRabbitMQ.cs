/*
 * Maps a row of the LogEntradaRabbitMQ table, keyed by Num_logentmq. Each row holds a second
 * integer, a DateTime, a queue name, a status byte and a message text. Equality and hashing cover
 * all six properties. ToString renders them as a JSON-like string in declaration order.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using System;
    using System.Runtime.Serialization;
    using System.Text;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;

    [DataContract]
    [Table("LogEntradaRabbitMQ")]
    public class LogEntradaRabbitMQ : IEquatable<ILogEntradaRabbitMQ>, ILogEntradaRabbitMQ
    {
		[DataMember(Name ="Num_logentmq")]
		[Key()]
		 public int Num_logentmq { get; set; }

		[DataMember(Name ="NumRabbitMQ_logentmq")]
		 public int NumRabbitMQ_logentmq { get; set; }

		[DataMember(Name ="Data_logentmq")]
		 public DateTime Data_logentmq { get; set; }

		[DataMember(Name ="Fila_logentmq")]
		 public string Fila_logentmq { get; set; }

		[DataMember(Name ="Status_logentmq")]
		 public byte Status_logentmq { get; set; }

		[DataMember(Name ="Mensagem_logentmq")]
		 public string Mensagem_logentmq { get; set; }

        #region Equals
        /// <summary>
        /// Typed comparison: equal when every hashed field matches. Null is never equal.
        /// </summary>
        public bool Equals(ILogEntradaRabbitMQ other)
        {
            // DateTime == compares ticks only, so two timestamps with equal ticks but a different
            // Kind still match. The queue and message strings compare ordinally, with null equal
            // to null.
            if (other is null)
                return false;
            else
                return Num_logentmq == other.Num_logentmq
                    && NumRabbitMQ_logentmq == other.NumRabbitMQ_logentmq
                    && Data_logentmq == other.Data_logentmq
                    && Fila_logentmq == other.Fila_logentmq
                    && Status_logentmq == other.Status_logentmq
                    && Mensagem_logentmq == other.Mensagem_logentmq;
        }

        /// <summary>
        /// An argument that is not an ILogEntradaRabbitMQ, or is null, ends up as null through 'as'
        /// and compares unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as ILogEntradaRabbitMQ);

        public override int GetHashCode()
        {
            // Mixes the same six properties that Equals checks, in the same order.
            HashCode hashCode = HashCode.Start;

            hashCode = hashCode.Hash<int>(Num_logentmq);
            hashCode = hashCode.Hash<int>(NumRabbitMQ_logentmq);
            hashCode = hashCode.Hash<DateTime>(Data_logentmq);
            hashCode = hashCode.Hash<string>(Fila_logentmq);
            hashCode = hashCode.Hash<byte>(Status_logentmq);
            hashCode = hashCode.Hash<string>(Mensagem_logentmq);

            return hashCode;
        }

        public override string ToString()
        {
            // Only Num_logentmq is written without quotes; NumRabbitMQ_logentmq and
            // Status_logentmq are quoted even though they are numbers. AppendFormat gets no format
            // provider, so Data_logentmq uses the current culture's default date pattern. For Num
            // 3, NumRabbitMQ 8 and Status 1 the output begins
            // {"Num_logentmq":3,"NumRabbitMQ_logentmq":"8" and later contains
            // "Status_logentmq":"1".
            StringBuilder strJson = new StringBuilder();

            strJson.Append("{");

            strJson.AppendFormat("\"Num_logentmq\":{0}", Num_logentmq);
            strJson.AppendFormat(",\"NumRabbitMQ_logentmq\":\"{0}\"", NumRabbitMQ_logentmq);
            strJson.AppendFormat(",\"Data_logentmq\":\"{0}\"", Data_logentmq);
            strJson.AppendFormat(",\"Fila_logentmq\":\"{0}\"", Fila_logentmq);
            strJson.AppendFormat(",\"Status_logentmq\":\"{0}\"", Status_logentmq);
            strJson.AppendFormat(",\"Mensagem_logentmq\":\"{0}\"", Mensagem_logentmq);

            strJson.Append("}");

            return strJson.ToString();
        }
        #endregion
    }
}
