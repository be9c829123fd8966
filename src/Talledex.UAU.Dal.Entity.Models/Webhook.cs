/*
 * Maps to the Webhook table as a data contract. Equality and hashing both cover all nine
 * properties, including Hmacsecret_whook and the creation and change fields, so two instances are
 * equal only when every stored value matches.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("Webhook")]
    public class Webhook : IWebhook
    {
        [Key]
        [DataMember(Name = "Codigo_whook")]
        public int Codigo_whook { get; set; }

        [DataMember(Name = "Nome_whook")]
        public string Nome_whook { get; set; }

        [DataMember(Name = "Url_whook")]
        public string Url_whook { get; set; }

        /// <summary>
        /// Part of both Equals and GetHashCode, so changing Hmacsecret_whook alone makes two
        /// otherwise identical instances unequal.
        /// </summary>
        [DataMember(Name = "Hmacsecret_whook")]
        public string Hmacsecret_whook { get; set; }

        [DataMember(Name = "DataCriacao_whook")]
        public DateTime DataCriacao_whook { get; set; }

        [DataMember(Name = "UsuarioCriacao_whook")]
        public string UsuarioCriacao_whook { get; set; }

        [DataMember(Name = "DataAlteracao_whook")]
        public DateTime? DataAlteracao_whook { get; set; }

        [DataMember(Name = "UsuarioAlteracao_whook")]
        public string UsuarioAlteracao_whook { get; set; }

        [DataMember(Name = "CodigoEvento_whook")]
        public int CodigoEvento_whook { get; set; }

        /// <summary>
        /// Equality compares every field that GetHashCode combines, so different registrations
        /// never compare equal through a hash collision.
        /// </summary>
        public bool Equals(IWebhook other)
        {
            if (other == null)
                return false;

            // DataAlteracao_whook is a nullable DateTime compared with lifted ==, so two nulls are
            // equal and null against a value is unequal. DateTime equality compares ticks only, so
            // values differing just in DateTimeKind still match.
            return Codigo_whook == other.Codigo_whook
                && Nome_whook == other.Nome_whook
                && Url_whook == other.Url_whook
                && Hmacsecret_whook == other.Hmacsecret_whook
                && DataCriacao_whook == other.DataCriacao_whook
                && UsuarioCriacao_whook == other.UsuarioCriacao_whook
                && DataAlteracao_whook == other.DataAlteracao_whook
                && UsuarioAlteracao_whook == other.UsuarioAlteracao_whook
                && CodigoEvento_whook == other.CodigoEvento_whook;
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as IWebhook);
        }

        public override int GetHashCode()
        {
            // Every property is settable and hashed. Editing any field, say
            // UsuarioAlteracao_whook, after using the instance as a dictionary key leaves it under
            // its old hash, so lookups no longer find it.
            var hash = HashCode.Start
                .Hash(Codigo_whook)
                .Hash(Nome_whook)
                .Hash(Url_whook)
                .Hash(Hmacsecret_whook)
                .Hash(DataCriacao_whook)
                .Hash(UsuarioCriacao_whook)
                .Hash(DataAlteracao_whook)
                .Hash(UsuarioAlteracao_whook)
                .Hash(CodigoEvento_whook);

            return hash;
        }

        /// <summary>
        /// The bare GetType binds to Object.GetType, so this returns the runtime type without
        /// recursing.
        /// </summary>
        Type IDataBase.GetType()
        {
            return GetType();
        }
    }
}
