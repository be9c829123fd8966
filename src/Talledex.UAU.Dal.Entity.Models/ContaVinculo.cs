/*
 * Maps one row of the ContaVinculo table to an object that can also be serialized as a data
 * contract. Dapper attributes name the table and the key column, and the DataMember attributes pin
 * each wire name to its property name. Equality is by value across all ten properties, and the
 * hash chains those same properties.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Under DataContract only DataMember-marked properties are serialized, so a new property needs
    /// its own DataMember to be sent at all.
    /// </summary>
    [DataContract]
    [Table("ContaVinculo")]
    public class ContaVinculo : IContaVinculo, IEquatable<IContaVinculo>
    {
        /// <summary>
        /// Key marks Id_cv as the table's key column for the Dapper mapping.
        /// </summary>
        [Key]
        [DataMember(Name = "Id_cv")]
        public long Id_cv { get; set; }

        [DataMember(Name = "Empresa_cv")]
        public int Empresa_cv { get; set; }

        [DataMember(Name = "Banco_cv")]
        public int Banco_cv { get; set; }

        [DataMember(Name = "Conta_cv")]
        public string Conta_cv { get; set; }

        [DataMember(Name = "NovaConta_cv")]
        public string NovaConta_cv { get; set; }

        [DataMember(Name = "Status_cv")]
        public byte Status_cv { get; set; }

        [DataMember(Name = "UsrCad_cv")]
        public string UsrCad_cv { get; set; }

        [DataMember(Name = "DataCad_cv")]
        public DateTime DataCad_cv { get; set; }

        [DataMember(Name = "UsrExc_cv")]
        public string UsrExc_cv { get; set; }

        /// <summary>
        /// Nullable, so a null date equals only another null date in Equals.
        /// </summary>
        [DataMember(Name = "DataExc_cv")]
        public DateTime? DataExc_cv { get; set; }

        /// <summary>
        /// The as cast turns objects that do not implement IContaVinculo into null, which Equals
        /// then rejects; any other IContaVinculo implementation with matching values compares
        /// equal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IContaVinculo);

        /// <summary>
        /// Two links are equal exactly when every property matches. The hash covers the same
        /// properties.
        /// </summary>
        public bool Equals(IContaVinculo other)
        {
            if (other is null)
                return false;

            // String == is ordinal and case-sensitive, and two null strings match; DateTime ==
            // compares ticks only and ignores Kind.
            return Id_cv == other.Id_cv
                && Empresa_cv == other.Empresa_cv
                && Banco_cv == other.Banco_cv
                && Conta_cv == other.Conta_cv
                && NovaConta_cv == other.NovaConta_cv
                && Status_cv == other.Status_cv
                && UsrCad_cv == other.UsrCad_cv
                && DataCad_cv == other.DataCad_cv
                && UsrExc_cv == other.UsrExc_cv
                && DataExc_cv == other.DataExc_cv;
        }

        /// <summary>
        /// Any new property must be chained here and compared in Equals as well.
        /// Mutating a property changes the hash while the object sits in a hashed collection.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
                .Hash(Id_cv)
                .Hash(Empresa_cv)
                .Hash(Banco_cv)
                .Hash(Conta_cv)
                .Hash(NovaConta_cv)
                .Hash(Status_cv)
                .Hash(UsrCad_cv)
                .Hash(DataCad_cv)
                .Hash(UsrExc_cv)
                .Hash(DataExc_cv);
    }
}
