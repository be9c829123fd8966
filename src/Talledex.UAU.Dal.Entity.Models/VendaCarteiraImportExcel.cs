/*
 * Holds one row of the VendaCarteiraImportExcel table with value equality over its six fields.
 * GetHashCode, both Equals overloads and Clone each use the same six properties, so a Clone result
 * compares equal to its source and gives the same hash code while neither is changed. All fields
 * are mutable and part of equality, so an instance edited after it was added to a hash set or used
 * as a dictionary key may no longer be found there.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaCarteiraImportExcel")]
    [DataContract]
    public class VendaCarteiraImportExcel : IEquatable<IVendaCarteiraImportExcel>, IVendaCarteiraImportExcel, ICloneable
    {
        [DataMember(Name = "Empresa_vcie")]
        public int Empresa_vcie { get; set; }

        [DataMember(Name = "Obra_vcie")]
        public string Obra_vcie { get; set; }

        [DataMember(Name = "NumVend_vcie")]
        public int NumVend_vcie { get; set; }

        [DataMember(Name = "NumParc_vcie")]
        public int NumParc_vcie { get; set; }

        [DataMember(Name = "NumParcGer_vcie")]
        public int NumParcGer_vcie { get; set; }

        [DataMember(Name = "Tipo_vcie")]
        public string Tipo_vcie { get; set; }

        /// <summary>
        /// The fields are hashed in declaration order. Any property added to the class must also be
        /// added here, in Equals and in Clone, or copies and comparisons will ignore it.
        /// </summary>
        public override int GetHashCode()
        {
            var hashCode = Helpers.Estruturas.HashCode.Start;
            hashCode = hashCode.Hash(Empresa_vcie);
            hashCode = hashCode.Hash(Obra_vcie);
            hashCode = hashCode.Hash(NumVend_vcie);
            hashCode = hashCode.Hash(NumParc_vcie);
            hashCode = hashCode.Hash(NumParcGer_vcie);
            hashCode = hashCode.Hash(Tipo_vcie);

            return hashCode;
        }

        /// <summary>
        /// Any argument that is not an IVendaCarteiraImportExcel, including null, becomes null
        /// through the as cast and so returns false.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaCarteiraImportExcel);

        /// <summary>
        /// Accepts any implementation of the interface, so an instance of another class that holds
        /// the same six values also compares equal.
        /// </summary>
        public bool Equals(IVendaCarteiraImportExcel other)
        {
            if (object.ReferenceEquals(other, null))
            {
                return false;
            }

            // Compares every field that GetHashCode combines.
            return Empresa_vcie == other.Empresa_vcie
                && Obra_vcie == other.Obra_vcie
                && NumVend_vcie == other.NumVend_vcie
                && NumParc_vcie == other.NumParc_vcie
                && NumParcGer_vcie == other.NumParcGer_vcie
                && Tipo_vcie == other.Tipo_vcie;
        }

        /// <summary>
        /// Returns a new instance with all six properties copied. String references are copied too,
        /// and since strings are immutable, later edits to either object leave the other unchanged.
        /// </summary>
        public object Clone()
        {
            return new VendaCarteiraImportExcel()
            {
                Empresa_vcie = this.Empresa_vcie,
                Obra_vcie = this.Obra_vcie,
                NumVend_vcie = this.NumVend_vcie,
                NumParc_vcie = this.NumParc_vcie,
                NumParcGer_vcie = this.NumParcGer_vcie,
                Tipo_vcie = this.Tipo_vcie
            };
        }
    }
}
