/*
 * A record for the EnvelopesDocs table whose equality and hash both read all six DataMember
 * properties. ToString writes them as name-value pairs in declaration order. Since every property
 * feeds the hash, changing any of them on an instance stored in a hash set or used as a dictionary
 * key leaves it under its old hash.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;
using System.Text;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("EnvelopesDocs")]
    [DataContract]
    public class EnvelopesDocs : IEnvelopesDocs
    {
        #region " Properties "

        /// <summary>
        /// Marked as the key, yet Equals also compares the other five properties, so a shared
        /// Num_envd alone does not make two documents equal.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_envd")]
        public int Num_envd { get; set; }
        /// <summary>
        /// Part of equality and the hash, so changing this number makes the instance unequal to its
        /// former copy and changes its hash.
        /// </summary>
        [DataMember(Name = "NumEnv_envd")]
        public int NumEnv_envd { get; set; }
        [DataMember(Name = "Nome_envd")]
        public string Nome_envd { get; set; }
        /// <summary>
        /// Compared with string ==, so extensions that differ only in letter case make two
        /// documents unequal.
        /// </summary>
        [DataMember(Name = "Extensao_envd")]
        public string Extensao_envd { get; set; }
        /// <summary>
        /// A byte, so the order holds only 0 to 255.
        /// </summary>
        [DataMember(Name = "Ordem_envd")]
        public byte Ordem_envd { get; set; }
        [DataMember(Name = "ParametroExterno_envd")]
        public string ParametroExterno_envd { get; set; }
        #endregion

        #region " Overrides "

        public override int GetHashCode() =>
            HashCode.Start.Hash(Num_envd)
                          .Hash(NumEnv_envd)
                          .Hash(Nome_envd)
                          .Hash(Extensao_envd)
                          .Hash(Ordem_envd)
                          .Hash(ParametroExterno_envd);

        /// <summary>
        /// The as cast makes a null or non-implementing argument null, and the typed Equals returns
        /// false for it.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IEnvelopesDocs);
        /// <summary>
        /// Equality compares the six mapped fields.
        /// </summary>
        public bool Equals(IEnvelopesDocs other) => other is null ? false :
            Num_envd == other.Num_envd && NumEnv_envd == other.NumEnv_envd && Nome_envd == other.Nome_envd
            && Extensao_envd == other.Extensao_envd && Ordem_envd == other.Ordem_envd && ParametroExterno_envd == other.ParametroExterno_envd;

        /// <summary>
        /// Strings are not escaped, so the text cannot always be read back
        /// as JSON.
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            // Num_envd, NumEnv_envd and Ordem_envd are written unquoted, and the three strings in
            // quotes, with a null string giving empty quotes. For example, Num_envd 4, NumEnv_envd
            // 9 and a null Nome_envd start the text as
            // {"Num_envd":4,"NumEnv_envd":9,"Nome_envd":"".
            sb.Append("{")
                .AppendFormat("\"Num_envd\":{0}", Num_envd)
                .AppendFormat(",\"NumEnv_envd\":{0}", NumEnv_envd)
                .AppendFormat(",\"Nome_envd\":\"{0}\"", Nome_envd)
                .AppendFormat(",\"Extensao_envd\":\"{0}\"", Extensao_envd)
                .AppendFormat(",\"Ordem_envd\":{0}", Ordem_envd)
                .AppendFormat(",\"ParametroExterno_envd\":\"{0}\"", ParametroExterno_envd)
            .Append("}");

            return sb.ToString();
        }

        #endregion
    }
}
