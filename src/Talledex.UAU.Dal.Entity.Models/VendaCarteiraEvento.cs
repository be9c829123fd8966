using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Maps to the VendaCarteiraEvento table and serializes under the DataMember names below. Two
    /// instances are equal when all ten fields match, so editing any field changes the instance's
    /// identity.
    /// </summary>
    [Table("VendaCarteiraEvento")]
    [DataContract]
    public class VendaCarteiraEvento : IEquatable<IVendaCarteiraEvento>, IVendaCarteiraEvento
    {
        /// <summary>
        /// Only Id_vce carries Key, so it is the single key column for this table.
        /// </summary>
        [Key]
        [DataMember(Name = "Id_vce")]
        public int Id_vce { get; set; }

        [DataMember(Name = "Idvc_vce")]
        public int Idvc_vce { get; set; }

        [DataMember(Name = "TipoRegistro_vce")]
        public string TipoRegistro_vce { get; set; }

        [DataMember(Name = "UsuarioGeracao_vce")]
        public string UsuarioGeracao_vce { get; set; }

        [DataMember(Name = "DataGeracao_vce")]
        public DateTime? DataGeracao_vce { get; set; }

        [DataMember(Name = "UsuarioProcessamentoRetorno_vce")]
        public string UsuarioProcessamentoRetorno_vce { get; set; }

        [DataMember(Name = "DataRetorno_vce")]
        public DateTime? DataRetorno_vce { get; set; }

        [DataMember(Name = "ArquivoRemessa_vce")]
        public string ArquivoRemessa_vce { get; set; }

        [DataMember(Name = "ArquivoRetorno_vce")]
        public string ArquivoRetorno_vce { get; set; }

        [DataMember(Name = "StatusProcessamento_vce")]
        public string StatusProcessamento_vce { get; set; }

        /// <summary>
        /// Every property is hashed in a fixed order. A new property must be added to this list
        /// and to Equals, and reordering the calls changes every hash value.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = Helpers.Estruturas.HashCode.Start;
            hashCode = hashCode.Hash(Id_vce);
            hashCode = hashCode.Hash(Idvc_vce);
            hashCode = hashCode.Hash(ArquivoRemessa_vce);
            hashCode = hashCode.Hash(ArquivoRetorno_vce);
            hashCode = hashCode.Hash(DataGeracao_vce);
            hashCode = hashCode.Hash(DataRetorno_vce);
            hashCode = hashCode.Hash(StatusProcessamento_vce);
            hashCode = hashCode.Hash(TipoRegistro_vce);
            hashCode = hashCode.Hash(UsuarioGeracao_vce);
            hashCode = hashCode.Hash(UsuarioProcessamentoRetorno_vce);

            return hashCode;
        }

        /// <summary>
        /// An object that does not implement IVendaCarteiraEvento becomes null and so compares
        /// unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaCarteiraEvento);

        public bool Equals(IVendaCarteiraEvento other)
        {
            if (object.ReferenceEquals(other, null))
            {
                return false;
            }
            
            // Compares every field that GetHashCode combines.
            return Id_vce == other.Id_vce
                && Idvc_vce == other.Idvc_vce
                && ArquivoRemessa_vce == other.ArquivoRemessa_vce
                && ArquivoRetorno_vce == other.ArquivoRetorno_vce
                && DataGeracao_vce == other.DataGeracao_vce
                && DataRetorno_vce == other.DataRetorno_vce
                && StatusProcessamento_vce == other.StatusProcessamento_vce
                && TipoRegistro_vce == other.TipoRegistro_vce
                && UsuarioGeracao_vce == other.UsuarioGeracao_vce
                && UsuarioProcessamentoRetorno_vce == other.UsuarioProcessamentoRetorno_vce;
        }
    }
}
