/*
 * Maps a CadastroUF row to an object that can be filled through its settable properties or built
 * from an open SqlDataReader. The reader constructor turns database NULLs into null, 0 or
 * DateTime.MinValue and stores the bit column as a byte. Equality and the hash use all seven
 * properties, so two objects with the same key but any other differing value are unequal.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("CadastroUF")]
    [DataContract]
    public class CadastroUF : ICadastroUF
    {
        public CadastroUF() { }
        /// <summary>
        /// The reader must already be on a row, because this never calls Read. Each column is found
        /// by name with GetOrdinal, which throws if the result set lacks it, so the query must
        /// select all seven columns.
        /// </summary>
        public CadastroUF(SqlDataReader reader)
        {
            this.codNacao_uf = reader.IsDBNull(reader.GetOrdinal("codNacao_uf")) ? null : reader.GetString(reader.GetOrdinal("codNacao_uf"));
            this.Desc_uf = reader.IsDBNull(reader.GetOrdinal("Desc_uf")) ? null : reader.GetString(reader.GetOrdinal("Desc_uf"));
            this.codIBGE_uf = reader.IsDBNull(reader.GetOrdinal("codIBGE_uf")) ? 0 : reader.GetInt32(reader.GetOrdinal("codIBGE_uf"));
            this.Nome_uf = reader.IsDBNull(reader.GetOrdinal("Nome_uf")) ? null : reader.GetString(reader.GetOrdinal("Nome_uf"));
            this.UsrCad_uf = reader.IsDBNull(reader.GetOrdinal("UsrCad_uf")) ? null : reader.GetString(reader.GetOrdinal("UsrCad_uf"));
            this.DataCad_uf = reader.IsDBNull(reader.GetOrdinal("DataCad_uf")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataCad_uf"));
            // A NULL and a false bit both become 0, so they cannot be told apart afterwards; true
            // becomes 1.
            this.AtInat_uf = reader.IsDBNull(reader.GetOrdinal("AtInat_uf")) ? (byte)0 : reader.GetBoolean(reader.GetOrdinal("AtInat_uf")) ? (byte)1 : (byte)0;
        }

        [Key]
        [DataMember(Name = "codNacao_uf")]
        public string codNacao_uf { get; set; }

        /// <summary>
        /// Both this and codNacao_uf carry Key, so the key is the pair.
        /// </summary>
        [Key]
        [DataMember(Name = "Desc_uf")]
        public string Desc_uf { get; set; }

        [DataMember(Name = "codIBGE_uf")]
        public int codIBGE_uf { get; set; }

        [DataMember(Name = "Nome_uf")]
        public string Nome_uf { get; set; }

        [DataMember(Name = "UsrCad_uf")]
        public string UsrCad_uf { get; set; }

        [DataMember(Name = "DataCad_uf")]
        public DateTime DataCad_uf { get; set; }

        [DataMember(Name = "AtInat_uf")]
        public byte AtInat_uf { get; set; }


        public override bool Equals(object obj) => obj is ICadastroUF u && Equals(u);
        public bool Equals(ICadastroUF other) =>
            other != null &&
            this.codNacao_uf == other.codNacao_uf &&
            this.Desc_uf == other.Desc_uf &&
            this.codIBGE_uf == other.codIBGE_uf &&
            this.Nome_uf == other.Nome_uf &&
            this.UsrCad_uf == other.UsrCad_uf &&
            this.DataCad_uf == other.DataCad_uf &&
            this.AtInat_uf == other.AtInat_uf;

        /// <summary>
        /// The hash covers exactly the fields Equals compares. Every property has a setter, so
        /// changing one while the object sits in a hash set or dictionary leaves it under its old
        /// hash.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
                .Hash(this.codNacao_uf)
                .Hash(this.Desc_uf)
                .Hash(this.codIBGE_uf)
                .Hash(this.Nome_uf)
                .Hash(this.UsrCad_uf)
                .Hash(this.DataCad_uf)
                .Hash(this.AtInat_uf);
    }
}
