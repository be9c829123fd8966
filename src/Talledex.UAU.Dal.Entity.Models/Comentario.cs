/*
 * Holds a Comentario row whose key is six properties marked ExplicitKey, and gives it value
 * equality over all ten properties. The nullable Empresa_Com compares equal only when both sides
 * are null or hold the same number. Excluido_Com takes part in equality, so a deleted-flag change
 * makes two otherwise identical comments unequal.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("Comentario")]
    [DataContract]
    public class Comentario : IComentario
    {
        /// <summary>
        /// NumDoc_Com, User_Com, DataHora_Com, Tipo_Com, UsrLogin_Com and CodGrupo_Com together
        /// form the key.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumDoc_Com")]
        public string NumDoc_Com { get; set; }

        [ExplicitKey]
        [DataMember(Name = "User_Com")]
        public string User_Com { get; set; }

        /// <summary>
        /// DateTime equality compares ticks, so two timestamps that differ by less than a second
        /// are still different keys and unequal objects.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "DataHora_Com")]
        public DateTime DataHora_Com { get; set; }

        [ExplicitKey]
        [DataMember(Name = "Tipo_Com")]
        public byte Tipo_Com { get; set; }

        [ExplicitKey]
        [DataMember(Name = "UsrLogin_Com")]
        public string UsrLogin_Com { get; set; }

        [ExplicitKey]
        [DataMember(Name = "CodGrupo_Com")]
        public string CodGrupo_Com { get; set; }

        /// <summary>
        /// With a lifted ==, null equals null, and null never equals any number, so null and 0 are
        /// unequal.
        /// </summary>
        [DataMember(Name = "Empresa_Com")]
        public short? Empresa_Com { get; set; }

        [DataMember(Name = "Comentario_Com")]
        public string Comentario_Com { get; set; }

        [DataMember(Name = "Categoria_Com")]
        public string Categoria_Com { get; set; }

        [DataMember(Name = "Excluido_Com")]
        public byte Excluido_Com { get; set; }

        public override bool Equals(object obj) => this.Equals(obj as IComentario);

        public bool Equals(IComentario other)
        {
            if (other == null)
            {
                return false;
            }

            return this.NumDoc_Com == other.NumDoc_Com
                && this.User_Com == other.User_Com
                && this.DataHora_Com == other.DataHora_Com
                && this.Tipo_Com == other.Tipo_Com
                && this.UsrLogin_Com == other.UsrLogin_Com
                && this.CodGrupo_Com == other.CodGrupo_Com
                && this.Empresa_Com == other.Empresa_Com
                && this.Comentario_Com == other.Comentario_Com
                && this.Categoria_Com == other.Categoria_Com
                && this.Excluido_Com == other.Excluido_Com;
        }
        /// <summary>
        /// The hash covers exactly the fields compared in Equals, in the same order.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
                .Hash(this.NumDoc_Com)
                .Hash(this.User_Com)
                .Hash(this.DataHora_Com)
                .Hash(this.Tipo_Com)
                .Hash(this.UsrLogin_Com)
                .Hash(this.CodGrupo_Com)
                .Hash(this.Empresa_Com)
                .Hash(this.Comentario_Com)
                .Hash(this.Categoria_Com)
                .Hash(this.Excluido_Com);
    }
}
