/*
 * Maps one row of the ConfigParcelasVendaAuto table to seven settable properties, tied to the
 * table and to their serialized names by the Table, Key and DataMember attributes. Equals(object)
 * narrows its argument to the interface and hands it to the typed Equals, and GetHashCode hashes
 * the same seven fields, so records that compare equal also hash alike in sets and dictionaries.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("ConfigParcelasVendaAuto")]
    [DataContract]
    public class ConfigParcelasVendaAuto : IEquatable<IConfigParcelasVendaAuto>, IConfigParcelasVendaAuto
    {       

        [Key]
        [DataMember(Name = "Num_cpva")]
        public Int64 Num_cpva
        {
            get; set;
        }

        [DataMember(Name = "NumMva_cpva")]
        public Int64 NumMva_cpva
        {
            get; set;
        }

        [DataMember(Name = "Tipo_cpva")]
        public string Tipo_cpva
        {
            get; set;
        }

        [DataMember(Name = "NovaDataVencimento_cpva")]
        public DateTime NovaDataVencimento_cpva
        {
            get; set;
        }

        [DataMember(Name = "Empresa_cpva")]
        public Byte Empresa_cpva
        {
            get; set;
        }

        [DataMember(Name = "Obra_cpva")]
        public string Obra_cpva
        {
            get; set;
        }

        /// <summary>
        /// Nullable: under == two nulls match, while a null and any number do not.
        /// </summary>
        [DataMember(Name = "NumObe_cpva")]
        public int? NumObe_cpva
        {
            get; set;
        }


        /// <summary>
        /// Any object that does not implement the interface becomes null through the as cast and so
        /// compares unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IConfigParcelasVendaAuto);
        }

        /// <summary>
        /// A null argument is never equal. Otherwise equality means all seven fields hashed below
        /// match.
        /// </summary>
        public bool Equals(IConfigParcelasVendaAuto other)
        {
            if (ReferenceEquals(other, null))
            {
                return false;
            }
            return Num_cpva == other.Num_cpva
                && NumMva_cpva == other.NumMva_cpva
                && Tipo_cpva == other.Tipo_cpva
                && NovaDataVencimento_cpva == other.NovaDataVencimento_cpva
                && Empresa_cpva == other.Empresa_cpva
                && Obra_cpva == other.Obra_cpva
                && NumObe_cpva == other.NumObe_cpva;
        }
        
        /// <summary>
        /// A field hashed here but not compared in Equals would let equal records hash differently,
        /// so both lists must change together.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(Num_cpva)
                .Hash(NumMva_cpva)
                .Hash(Tipo_cpva)
                .Hash(NovaDataVencimento_cpva)
                .Hash(Empresa_cpva)
                .Hash(Obra_cpva)
                .Hash(NumObe_cpva);
        }


        /// <summary>
        /// Explicit interface member; inside it this.GetType() resolves to object.GetType, so the
        /// runtime type of the instance, a subclass included, is returned.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
