/*
 * Maps rows of table LogSaidaRabbitMQ through IDataBase; Num_logsaimq is the only key-marked
 * property, and Data_logsaimq is a non-nullable DateTime, so every row carries a time.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("LogSaidaRabbitMQ")]
    public interface ILogSaidaRabbitMQ : IDataBase
    {
        [Key]
        int Num_logsaimq { get; set; }
        int NumRabbitMQ_logsaimq { get; set; }
        int NumSvcProcess_logsaimq { get; set; }
        DateTime Data_logsaimq { get; set; }
        string Fila_logsaimq { get; set; }
        byte Status_logsaimq { get; set; }
        string Mensagem_logsaimq { get; set; }
    }
}
