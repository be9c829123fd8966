using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Maps to table DadosEconomizador, keyed by Num_de (Int64). Equality covers all four fields,
    /// including the full JsonEnvio_de text and the DataAcao_de timestamp.
    /// </summary>
    [DataContract]
    [Table("DadosEconomizador")]
    public class DadosEconomizador : IEquatable<IDadosEconomizador>, IDadosEconomizador
    {
        /// <summary>
        /// Código do empreendimento do pedido de economizador
        /// </summary>
        [Key]
        [DataMember(Name = "Num_de")]
        public Int64 Num_de { get; set; }

        /// <summary>
        /// Usuário que efetuou a ação ligada ao envio para o economizador
        /// </summary>
        [DataMember(Name = "UsuarioAcao_de")]
        public String UsuarioAcao_de { get; set; }

        /// <summary>
        /// Data e hora da ação
        /// </summary>
        [DataMember(Name = "DataAcao_de")]
        public DateTime DataAcao_de { get; set; }

        /// <summary>
        /// Dados do email do assunto Pedido de Economizador para envio e efetivação do processo de economizador
        /// </summary>
        [DataMember(Name = "JsonEnvio_de")]
        public String JsonEnvio_de { get; set; }

        /// <inheritdoc/>
        public override Int32 GetHashCode()
            => HashCode.Start
            .Hash(Num_de)
            .Hash(UsuarioAcao_de)
            .Hash(DataAcao_de)
            .Hash(JsonEnvio_de);

        /// <summary>
        /// Compara com um objeto
        /// </summary>
        /// <param name="obj">Objeto a ser comparado</param>
        /// <returns>Comparado com sucesso?</returns>
        public override Boolean Equals(Object obj) => Equals(obj as IDadosEconomizador);

        /// <summary>
        /// Compara com outro objeto fortemente tipado
        /// </summary>
        /// <param name="other">Objeto a ser comparado</param>
        /// <returns>Comparado com sucesso?</returns>
        public Boolean Equals(IDadosEconomizador other)
        {
            // Null, or an object that is not an IDadosEconomizador passed through Equals(Object),
            // is never equal.
            if (other is null) return false;
            // Compares every field, so two rows with the same Num_de but different JSON or action
            // time are unequal.
            return Num_de == other.Num_de
                && UsuarioAcao_de == other.UsuarioAcao_de
                && DataAcao_de == other.DataAcao_de
                && JsonEnvio_de == other.JsonEnvio_de;
        }

    }
}
