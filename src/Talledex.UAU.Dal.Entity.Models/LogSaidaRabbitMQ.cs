/*
 * Maps a row of the LogSaidaRabbitMQ table, keyed by Num_logsaimq. Each row holds two further
 * integers, a DateTime, a queue name, a status byte and a message text. Equality, the hash and a
 * JSON-like ToString are all built from the same seven properties in declaration order. Apart from
 * NumSvcProcess_logsaimq, the shape matches the LogEntradaRabbitMQ entity.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using System;
    using System.Runtime.Serialization;
    using System.Text;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;

    [DataContract]
    [Table("LogSaidaRabbitMQ")]
    public class LogSaidaRabbitMQ : IEquatable<ILogSaidaRabbitMQ>, ILogSaidaRabbitMQ
    {
		/// <summary>
		/// The single Key property. The DataMember names match the property names one for one.
		/// </summary>
		[DataMember(Name ="Num_logsaimq")]
		[Key()]
		 public int Num_logsaimq { get; set; }

		[DataMember(Name ="NumRabbitMQ_logsaimq")]
		 public int NumRabbitMQ_logsaimq { get; set; }

		[DataMember(Name ="NumSvcProcess_logsaimq")]
		 public int NumSvcProcess_logsaimq { get; set; }

		[DataMember(Name ="Data_logsaimq")]
		 public DateTime Data_logsaimq { get; set; }

		[DataMember(Name ="Fila_logsaimq")]
		 public string Fila_logsaimq { get; set; }

		[DataMember(Name ="Status_logsaimq")]
		 public byte Status_logsaimq { get; set; }

		[DataMember(Name ="Mensagem_logsaimq")]
		 public string Mensagem_logsaimq { get; set; }


        #region Equals
        /// <summary>
        /// Typed comparison: equal when every hashed field matches. Null is never equal.
        /// </summary>
        public bool Equals(ILogSaidaRabbitMQ other)
        {
            // Data_logsaimq matches on ticks through DateTime ==, ignoring Kind. Strings compare
            // ordinally, and two nulls are equal.
            if (other is null)
                return false;
            else
                return Num_logsaimq == other.Num_logsaimq
                    && NumRabbitMQ_logsaimq == other.NumRabbitMQ_logsaimq
                    && NumSvcProcess_logsaimq == other.NumSvcProcess_logsaimq
                    && Data_logsaimq == other.Data_logsaimq
                    && Fila_logsaimq == other.Fila_logsaimq
                    && Status_logsaimq == other.Status_logsaimq
                    && Mensagem_logsaimq == other.Mensagem_logsaimq;
        }

        /// <summary>
        /// Null, and any object not implementing ILogSaidaRabbitMQ, becomes null through 'as', so
        /// the result is false.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as ILogSaidaRabbitMQ);

        public override int GetHashCode()
        {
            // All seven properties feed the hash, so instances that Equals accepts hash alike.
            // Changing a property while the object sits in a hash-based collection changes the
            // hash input.
            HashCode hashCode = HashCode.Start;

            hashCode = hashCode.Hash<int>(Num_logsaimq);
            hashCode = hashCode.Hash<int>(NumRabbitMQ_logsaimq);
            hashCode = hashCode.Hash<int>(NumSvcProcess_logsaimq);
            hashCode = hashCode.Hash<DateTime>(Data_logsaimq);
            hashCode = hashCode.Hash<string>(Fila_logsaimq);
            hashCode = hashCode.Hash<byte>(Status_logsaimq);
            hashCode = hashCode.Hash<string>(Mensagem_logsaimq);

            return hashCode;
        }

        public override string ToString()
        {
            // Num_logsaimq is the only bare value; the other two integers and the status byte are
            // wrapped in quotes. The date uses the current culture's default format, and a null
            // string becomes "". For Num 4, NumRabbitMQ 9 and NumSvcProcess 2 the output starts
            // {"Num_logsaimq":4,"NumRabbitMQ_logsaimq":"9","NumSvcProcess_logsaimq":"2".
            StringBuilder strJson = new StringBuilder();

            strJson.Append("{");

            strJson.AppendFormat("\"Num_logsaimq\":{0}", Num_logsaimq);
            strJson.AppendFormat(",\"NumRabbitMQ_logsaimq\":\"{0}\"", NumRabbitMQ_logsaimq);
            strJson.AppendFormat(",\"NumSvcProcess_logsaimq\":\"{0}\"", NumSvcProcess_logsaimq);
            strJson.AppendFormat(",\"Data_logsaimq\":\"{0}\"", Data_logsaimq);
            strJson.AppendFormat(",\"Fila_logsaimq\":\"{0}\"", Fila_logsaimq);
            strJson.AppendFormat(",\"Status_logsaimq\":\"{0}\"", Status_logsaimq);
            strJson.AppendFormat(",\"Mensagem_logsaimq\":\"{0}\"", Mensagem_logsaimq);

            strJson.Append("}");

            return strJson.ToString();
        }
        #endregion
    }
}
