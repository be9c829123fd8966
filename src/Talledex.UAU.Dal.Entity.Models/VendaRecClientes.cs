/*
 * Holds one row of the VendaRecClientes table with value equality over all seven properties, none
 * of which is marked Key. Equals(IVendaRecClientes) does the comparison, Equals(object) routes to
 * it through an as cast, and GetHashCode combines the same seven properties, so instances that
 * compare equal produce equal hash codes.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaRecClientes")]
    [DataContract]
    public class VendaRecClientes : IEquatable<IVendaRecClientes>, IVendaRecClientes
    {
        [DataMember(Name = "Empresa_vrc")]
        public short Empresa_vrc { get; set; }

        [DataMember(Name = "Num_Vrc")]
        public int Num_Vrc { get; set; }

        [DataMember(Name = "Obra_Vrc")]
        public string Obra_Vrc { get; set; }

        [DataMember(Name = "Cliente_Vrc")]
        public int Cliente_Vrc { get; set; }

        [DataMember(Name = "Tipo_Vrc")]
        public byte Tipo_Vrc { get; set; }

        /// <summary>
        /// Nullable, so in Equals two null values match, while null never matches a number, not
        /// even 0.
        /// </summary>
        [DataMember(Name = "PorcTitular_Vrc")]
        public decimal? PorcTitular_Vrc { get; set; }

        [DataMember(Name = "EmiteBoleto_Vrc")]
        public bool EmiteBoleto_Vrc { get; set; }

        public bool Equals(IVendaRecClientes other)
        {
            if (object.ReferenceEquals(other, null))
            {
                return false;
            }

            return Empresa_vrc == other.Empresa_vrc
                && Num_Vrc == other.Num_Vrc
                && Obra_Vrc == other.Obra_Vrc
                && Cliente_Vrc == other.Cliente_Vrc
                && Tipo_Vrc == other.Tipo_Vrc
                && PorcTitular_Vrc == other.PorcTitular_Vrc
                && EmiteBoleto_Vrc == other.EmiteBoleto_Vrc;
        }

        /// <summary>
        /// Objects of other types and null both reach the typed overload as null and return false.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaRecClientes);

        /// <summary>
        /// Mutable fields feed the hash, so changing a property of an instance stored as a
        /// dictionary key or set member can leave it unreachable there.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = Helpers.Estruturas.HashCode.Start;
            hashCode = hashCode.Hash(Empresa_vrc);
            hashCode = hashCode.Hash(Num_Vrc);
            hashCode = hashCode.Hash(Obra_Vrc);
            hashCode = hashCode.Hash(Cliente_Vrc);
            hashCode = hashCode.Hash(Tipo_Vrc);
            hashCode = hashCode.Hash(PorcTitular_Vrc);
            hashCode = hashCode.Hash(EmiteBoleto_Vrc);

            return hashCode;
        }
    }
}
