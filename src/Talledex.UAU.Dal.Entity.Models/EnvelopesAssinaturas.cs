/*
 * A record for the EnvelopesAssinaturas table whose equality and hash cover the same six
 * DataMember properties. ToString writes those same six as name-value pairs. AcaoSignatario_enva
 * is carried alongside them but takes no part in any of the three, so instances differing only
 * there behave as identical in sets and dictionaries.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;
using System.Text;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("EnvelopesAssinaturas")]
    [DataContract]
    public class EnvelopesAssinaturas : IEnvelopesAssinaturas
    {
        #region " Properties "

        /// <summary>
        /// Marked as the key, but Equals and the hash also take the other five mapped properties,
        /// so a change to the email or status alone makes an instance unequal to its earlier copy.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_enva")]
        public int Num_enva { get; set; }
        [DataMember(Name = "NumEnvd_enva")]
        public int NumEnvd_enva { get; set; }
        [DataMember(Name = "Email_enva")]
        public string Email_enva { get; set; }
        [DataMember(Name = "Nome_enva")]
        public string Nome_enva { get; set; }
        [DataMember(Name = "Status_enva")]
        public byte Status_enva { get; set; }
        /// <summary>
        /// A byte, so the order holds only 0 to 255.
        /// </summary>
        [DataMember(Name = "Ordem_enva")]
        public byte Ordem_enva { get; set; }
        /// <summary>
        /// It has no DataMember attribute, so DataContract serialization skips it, and ToString
        /// does not write it either.
        /// </summary>
        public byte AcaoSignatario_enva { get; set; }
        #endregion

        #region " Overrides "

        public override int GetHashCode() =>
            HashCode.Start.Hash(Num_enva)
                          .Hash(NumEnvd_enva)
                          .Hash(Email_enva)
                          .Hash(Nome_enva)
                          .Hash(Status_enva)
                          .Hash(Ordem_enva);

        /// <summary>
        /// The as cast makes a null or non-implementing argument null, and the typed Equals returns
        /// false for it.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IEnvelopesAssinaturas);
        /// <summary>
        /// Two signers are equal when every field that GetHashCode combines matches;
        /// AcaoSignatario_enva is left out, as it is from the hash.
        /// </summary>
        public bool Equals(IEnvelopesAssinaturas other) => other is null ? false :
            Num_enva == other.Num_enva
            && NumEnvd_enva == other.NumEnvd_enva
            && Email_enva == other.Email_enva
            && Nome_enva == other.Nome_enva
            && Status_enva == other.Status_enva
            && Ordem_enva == other.Ordem_enva;

        /// <summary>
        /// Strings are not escaped, so a name or email holding a quote alters the text's
        /// structure.
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            // Num_enva, NumEnvd_enva, Status_enva and Ordem_enva are written unquoted as numbers,
            // and a null email or name writes empty quotes. For example, Num_enva 3 with a null
            // name yields {"Num_enva":3, followed later by "Nome_enva":"".
            sb.Append("{")
                .AppendFormat("\"Num_enva\":{0}", Num_enva)
                .AppendFormat(",\"NumEnvd_enva\":{0}", NumEnvd_enva)
                .AppendFormat(",\"Email_enva\":\"{0}\"", Email_enva)
                .AppendFormat(",\"Nome_enva\":\"{0}\"", Nome_enva)
                .AppendFormat(",\"Status_enva\":{0}", Status_enva)
                .AppendFormat(",\"Ordem_enva\":{0}", Ordem_enva)
            .Append("}");

            return sb.ToString();
        }

        #endregion
    }
}
