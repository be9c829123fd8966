/*
 * Holds one row of the VendasSeguro table, with four properties marked Key, and also exposes
 * itself through IDataBase. Equality rests on hash codes alone: Equals(IVendasSeguro) is true
 * whenever both GetHashCode results match, and the hash covers the key and the non-key columns
 * alike.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendasSeguro")]
    [DataContract]
    public class VendasSeguro : IEquatable<IVendasSeguro>, IVendasSeguro, IDataBase
    {

        [Key]
        [DataMember(Name = "Empresa_vseg")]
        public short Empresa_vseg { get; set; }
        [Key]
        [DataMember(Name = "Obra_vseg")]
        public string Obra_vseg { get; set; }
        [Key]
        [DataMember(Name = "NumVend_vseg")]
        public int NumVend_vseg { get; set; }
        [Key]
        [DataMember(Name = "Tipo_vseg")]
        public byte Tipo_vseg { get; set; }
        [DataMember(Name = "PorTaxa_vseg")]
        public bool PorTaxa_vseg { get; set; }
        [DataMember(Name = "Valor_vseg")]
        public decimal Valor_vseg { get; set; }
        [DataMember(Name = "UsrCad_vseg")]
        public string UsrCad_vseg { get; set; }
        [DataMember(Name = "DataCad_vseg")]
        public DateTime DataCad_vseg { get; set; }
        [DataMember(Name = "Cap_vseg")]
        public string Cap_vseg { get; set; }

        public override bool Equals(object obj) => Equals(obj as IVendasSeguro);

        public bool Equals(IVendasSeguro other)
        {
            if (other == null) return false;

            var o = other.GetHashCode();

            // With no property check, two different rows whose hashes collide compare equal, while
            // two rows with the same key but a different Valor_vseg compare unequal.
            return GetHashCode() == o;
        }

        public override int GetHashCode() =>
            HashCode.Start
                .Hash(Empresa_vseg)
                .Hash(Obra_vseg)
                .Hash(NumVend_vseg)
                .Hash(Tipo_vseg)
                .Hash(PorTaxa_vseg)
                .Hash(Valor_vseg)
                .Hash(UsrCad_vseg)
                .Hash(DataCad_vseg)
                .Hash(Cap_vseg);

        /// <summary>
        /// This explicit implementation serves only calls made through IDataBase and returns the
        /// runtime type from object.GetType.
        /// </summary>
        Type IDataBase.GetType() => GetType();
    }
}
