/*
 * Maps one row of the ConfiguracaoArquivo table to twelve settable properties, with table and
 * serialized names given by the Table, Key and DataMember attributes. Equality flows from
 * Equals(object) through an interface cast to the typed Equals, which compares every field, and
 * GetHashCode folds the same twelve fields into one value so equal records hash alike. No field is
 * validated or defaulted here; a new instance starts with zero ids and flags, null strings,
 * DateTime.MinValue for DataCad_cfga and null for DataAlt_cfga.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Runtime.Serialization;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// File configuration row. The Byte flags UtilizaControle_cfga and Ativo_cfga and the nullable
    /// alteration fields all take part in equality and in the hash.
    /// </summary>
    [Table("ConfiguracaoArquivo")]
    [DataContract]
    public class ConfiguracaoArquivo : IEquatable<IConfiguracaoArquivo>, IConfiguracaoArquivo
    {       

        [Key]
        [DataMember(Name = "Id_cfga")]
        public Int64 Id_cfga
        {
            get; set;
        }

        [DataMember(Name = "Descricao_cfga")]
        public string Descricao_cfga
        {
            get; set;
        }

        [DataMember(Name = "TipoEstrutura_cfga")]
        public int TipoEstrutura_cfga
        {
            get; set;
        }

        [DataMember(Name = "TipoArquivo_cfga")]
        public int TipoArquivo_cfga
        {
            get; set;
        }

        /// <summary>
        /// Byte flag, so any value from 0 to 255 can be stored, and equality compares the exact
        /// number, not just zero against nonzero.
        /// </summary>
        [DataMember(Name = "UtilizaControle_cfga")]
        public Byte UtilizaControle_cfga
        {
            get; set;
        }

        [DataMember(Name = "Banco_cfga")]
        public Int16 Banco_cfga
        {
            get; set;
        }

        [DataMember(Name = "Valor_cfga")]
        public string Valor_cfga
        {
            get; set;
        }

        [DataMember(Name = "Ativo_cfga")]
        public Byte Ativo_cfga
        {
            get; set;
        }

        /// <summary>
        /// DateTime == compares ticks only, so two dates with the same ticks but a different Kind
        /// still count as equal.
        /// </summary>
        [DataMember(Name = "DataCad_cfga")]
        public DateTime DataCad_cfga
        {
            get; set;
        }

        [DataMember(Name = "UsrCad_cfga")]
        public string UsrCad_cfga
        {
            get; set;
        }

        /// <summary>
        /// Null until set; a null and any date compare unequal, while two nulls compare equal.
        /// </summary>
        [DataMember(Name = "DataAlt_cfga")]
        public DateTime? DataAlt_cfga
        {
            get; set;
        }

        [DataMember(Name = "UsrAlt_cfga")]
        public string UsrAlt_cfga
        {
            get; set;
        }


        /// <summary>
        /// Hashes the same fields the typed Equals compares; dropping one here only adds
        /// collisions, but hashing a field that Equals skips would split equal records.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(Id_cfga)
                .Hash(Descricao_cfga)
                .Hash(TipoEstrutura_cfga)
                .Hash(TipoArquivo_cfga)
                .Hash(UtilizaControle_cfga)
                .Hash(Banco_cfga)
                .Hash(Valor_cfga)
                .Hash(Ativo_cfga)
                .Hash(DataCad_cfga)
                .Hash(UsrCad_cfga)
                .Hash(DataAlt_cfga)
                .Hash(UsrAlt_cfga);
        }

        /// <summary>
        /// Anything not implementing the interface, null included, reaches the typed Equals as null
        /// and returns false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IConfiguracaoArquivo);
        }

        /// <summary>
        /// Null is never equal. Other records are equal only when all twelve hashed fields match.
        /// </summary>
        public bool Equals(IConfiguracaoArquivo other)
        {
            if (ReferenceEquals(other, null))
            {
                return false;
            }
            return Id_cfga == other.Id_cfga
                && Descricao_cfga == other.Descricao_cfga
                && TipoEstrutura_cfga == other.TipoEstrutura_cfga
                && TipoArquivo_cfga == other.TipoArquivo_cfga
                && UtilizaControle_cfga == other.UtilizaControle_cfga
                && Banco_cfga == other.Banco_cfga
                && Valor_cfga == other.Valor_cfga
                && Ativo_cfga == other.Ativo_cfga
                && DataCad_cfga == other.DataCad_cfga
                && UsrCad_cfga == other.UsrCad_cfga
                && DataAlt_cfga == other.DataAlt_cfga
                && UsrAlt_cfga == other.UsrAlt_cfga;
        }
        

        /// <summary>
        /// Explicit interface member that returns the runtime type of the instance through
        /// object.GetType.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
