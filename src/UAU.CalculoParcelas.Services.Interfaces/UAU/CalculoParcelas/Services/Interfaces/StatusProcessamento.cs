using System.Runtime.CompilerServices;
using System.Runtime.Serialization;

namespace UAU.CalculoParcelas.Services.Interfaces
{
    /// <summary>
    /// Both fields are readonly and set only in the constructor; the DataContract serialiser still
    /// fills them when it reads the message, because it writes fields directly.
    /// </summary>
    [DataContract(Name = "StatusProcessamento")]
    public class StatusProcessamento
    {
        [DataMember]
        public readonly StatusExecucao statusExecucao;
        [DataMember]
        public readonly string DetalheStatus;

        public StatusProcessamento(StatusExecucao status, string detalhe)
        {
            statusExecucao = status;
            DetalheStatus = detalhe;
        }
    }

    /// <summary>
    /// Representa os possíveis status da execução de uma tarefa
    /// Obs.: atributos marcados com [<see cref="EnumMemberAttribute"/>] indicam atributos que podem ser acessados por serviços de comunicação ASP.NET ASMX, ASP.NET WCF, Windows Communication Foundation e ASP.NET Web API.
    /// </summary>
    [DataContract(Name = "StatusExecucao")]
    public enum StatusExecucao
    {
        /// <summary>
        /// Foi possível iniciar a execução da tarefa com sucesso
        /// </summary>
        [EnumMember]
        IniciadoComSucesso,
        /// <summary>
        /// Não foi possível iniciar a execução da tarefa
        /// </summary>
        [EnumMember]
        NaoIniciado,
        /// <summary>
        /// A execução da tarefa já está em andamento
        /// </summary>
        [EnumMember]
        JaEmExecucao,
        /// <summary>
        /// A execução da tarefa foi realizada com sucesso
        /// </summary>
        [EnumMember]
        Concluido,
        /// <summary>
        /// A execução da tarefa falhou
        /// </summary>
        [EnumMember]
        Falha,
    }
}
