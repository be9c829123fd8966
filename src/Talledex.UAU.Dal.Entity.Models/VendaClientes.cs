/*
 * Maps one VendaClientes row to an object with value equality. The row is identified by four key
 * properties, but the typed Equals and GetHashCode both use all seven properties. Equals(object)
 * routes through the interface cast, so any non-IVendaClientes object, like null, compares
 * unequal.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaClientes")]
    [DataContract]
    public class VendaClientes : IEquatable<IVendaClientes>, IVendaClientes, IDataBase
    {
        /// <summary>
        /// Empresa_cven, Num_CVen, Obra_CVen and Cliente_CVen are the four properties marked [Key]
        /// and together identify a row.
        /// </summary>
        [Key]
        [DataMember(Name = "Empresa_cven")]
        public short Empresa_cven { get; set; }

        [Key]
        [DataMember(Name = "Num_CVen")]
        public int Num_CVen { get; set; }

        [Key]
        [DataMember(Name = "Obra_CVen")]
        public string Obra_CVen { get; set; }

        [Key]
        [DataMember(Name = "Cliente_CVen")]
        public string Cliente_CVen { get; set; }

        [DataMember(Name = "Tipo_Cven")]
        public byte Tipo_Cven { get; set; }

        /// <summary>
        /// Nullable: in Equals two nulls match, and null never matches a value, zero included;
        /// decimal == compares numerically, so 50.0 and 50.00 are equal.
        /// </summary>
        [DataMember(Name = "PorcTitular_Cven")]
        public Decimal? PorcTitular_Cven { get; set; }

        [DataMember(Name = "EmiteBoleto_CVen")]
        public bool EmiteBoleto_CVen { get; set; }

        public override int GetHashCode()
            => HashCode.Start
            .Hash(Empresa_cven)
            .Hash(Num_CVen)
            .Hash(Obra_CVen)
            .Hash(Cliente_CVen)
            .Hash(Tipo_Cven)
            .Hash(PorcTitular_Cven)
            .Hash(EmiteBoleto_CVen);

        public override bool Equals(object obj)
            => Equals(obj as IVendaClientes);

        /// <summary>
        /// Compares the key and every other hashed field, so a change in type, share or billing
        /// flag makes two rows unequal.
        /// </summary>
        public bool Equals(IVendaClientes other) {
            if (other is null) {
                return false;
            }
            return Empresa_cven == other.Empresa_cven
                && Num_CVen == other.Num_CVen
                && Obra_CVen == other.Obra_CVen
                && Cliente_CVen == other.Cliente_CVen
                && Tipo_Cven == other.Tipo_Cven
                && PorcTitular_Cven == other.PorcTitular_Cven
                && EmiteBoleto_CVen == other.EmiteBoleto_CVen;
        }
        /// <summary>
        /// The bare GetType() here binds to object.GetType, so this returns the runtime type and
        /// does not call itself.
        /// </summary>
        Type IDataBase.GetType()
        => GetType();

    }
}
