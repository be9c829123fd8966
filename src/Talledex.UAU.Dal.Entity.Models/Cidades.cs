/*
 * Maps a Cidades row to an object that can be filled through its properties or built from an open
 * SqlDataReader. The reader constructor maps NULL strings to null, NULL numbers to 0, a NULL date
 * to DateTime.MinValue, and the bit column to a byte. Equals and GetHashCode both cover all twelve
 * properties, so any differing value, including the user or registration date, makes two objects
 * unequal.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("Cidades")]
    [DataContract]
    public class Cidades : ICidades
    {
        public Cidades() { }
        /// <summary>
        /// The reader must already be on a row. Every one of the twelve columns is looked up by
        /// name, so leaving one out of the SELECT throws in GetOrdinal rather than leaving the
        /// property at its default.
        /// </summary>
        public Cidades(SqlDataReader reader)
        {
            // A NULL Num_cid becomes 0, the same value as an unset key.
            this.Num_cid = reader.IsDBNull(reader.GetOrdinal("Num_cid")) ? 0 : reader.GetInt32(reader.GetOrdinal("Num_cid"));
            this.Desc_cid = reader.IsDBNull(reader.GetOrdinal("Desc_cid")) ? null : reader.GetString(reader.GetOrdinal("Desc_cid"));
            this.DescUF_cid = reader.IsDBNull(reader.GetOrdinal("DescUF_cid")) ? null : reader.GetString(reader.GetOrdinal("DescUF_cid"));
            // Here the IBGE code is read with GetString into a string, unlike CadastroUF, which
            // reads it as an int. The column must therefore be character-typed, or GetString
            // throws.
            this.CodIBGE_cid = reader.IsDBNull(reader.GetOrdinal("CodIBGE_cid")) ? null : reader.GetString(reader.GetOrdinal("CodIBGE_cid"));
            this.UsrCad_cid = reader.IsDBNull(reader.GetOrdinal("UsrCad_cid")) ? null : reader.GetString(reader.GetOrdinal("UsrCad_cid"));
            this.DataCad_cid = reader.IsDBNull(reader.GetOrdinal("DataCad_cid")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataCad_cid"));
            this.CodNacao_cid = reader.IsDBNull(reader.GetOrdinal("CodNacao_cid")) ? null : reader.GetString(reader.GetOrdinal("CodNacao_cid"));
            this.CodDIMOB_Cid = reader.IsDBNull(reader.GetOrdinal("CodDIMOB_Cid")) ? null : reader.GetString(reader.GetOrdinal("CodDIMOB_Cid"));
            this.CodMunicipio_cid = reader.IsDBNull(reader.GetOrdinal("CodMunicipio_cid")) ? null : reader.GetString(reader.GetOrdinal("CodMunicipio_cid"));
            this.CodSIAF_cid = reader.IsDBNull(reader.GetOrdinal("CodSIAF_cid")) ? null : reader.GetString(reader.GetOrdinal("CodSIAF_cid"));
            // A NULL becomes 0, so a missing code and a real 0 look the same.
            this.CodigoDNE_cid = reader.IsDBNull(reader.GetOrdinal("CodigoDNE_cid")) ? 0 : reader.GetInt32(reader.GetOrdinal("CodigoDNE_cid"));
            // A NULL and a false bit both become 0; true becomes 1.
            this.AtInat_cid = reader.IsDBNull(reader.GetOrdinal("AtInat_cid")) ? (byte)0 : reader.GetBoolean(reader.GetOrdinal("AtInat_cid")) ? (byte)1 : (byte)0;
        }

        [Key]
        [DataMember(Name = "Num_cid")]
        public int Num_cid { get; set; }
        [DataMember(Name = "Desc_cid")]
        public string Desc_cid { get; set; }
        [DataMember(Name = "DescUF_cid")]
        public string DescUF_cid { get; set; }
        [DataMember(Name = "CodIBGE_cid")]
        public string CodIBGE_cid { get; set; }
        [DataMember(Name = "UsrCad_cid")]
        public string UsrCad_cid { get; set; }
        [DataMember(Name = "DataCad_cid")]
        public DateTime DataCad_cid { get; set; }
        [DataMember(Name = "CodNacao_cid")]
        public string CodNacao_cid { get; set; }
        [DataMember(Name = "CodDIMOB_Cid")]
        public string CodDIMOB_Cid { get; set; }
        [DataMember(Name = "CodMunicipio_cid")]
        public string CodMunicipio_cid { get; set; }
        [DataMember(Name = "AtInat_cid")]
        public byte AtInat_cid { get; set; }
        [DataMember(Name = "CodSIAF_cid")]
        public string CodSIAF_cid { get; set; }
        [DataMember(Name = "CodigoDNE_cid")]
        public int CodigoDNE_cid { get; set; }

        public override bool Equals(object obj) => obj is ICidades u && Equals(u);
        /// <summary>
        /// The comparison order does not match the reader's assignment order, but this has no
        /// effect because every property is compared.
        /// </summary>
        public bool Equals(ICidades other) =>
            other != null &&
            this.Num_cid == other.Num_cid &&
            this.Desc_cid == other.Desc_cid &&
            this.DescUF_cid == other.DescUF_cid &&
            this.CodIBGE_cid == other.CodIBGE_cid &&
            this.UsrCad_cid == other.UsrCad_cid &&
            this.DataCad_cid == other.DataCad_cid &&
            this.CodNacao_cid == other.CodNacao_cid &&
            this.CodDIMOB_Cid == other.CodDIMOB_Cid &&
            this.CodMunicipio_cid == other.CodMunicipio_cid &&
            this.AtInat_cid == other.AtInat_cid &&
            this.CodSIAF_cid == other.CodSIAF_cid &&
            this.CodigoDNE_cid == other.CodigoDNE_cid;
        /// <summary>
        /// The hash uses the same twelve fields as Equals, so equal cities hash alike. Mutating a
        /// property after the object is used as a hash key strands it under the old hash.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
                .Hash(this.Num_cid)
                .Hash(this.Desc_cid)
                .Hash(this.DescUF_cid)
                .Hash(this.CodIBGE_cid)
                .Hash(this.UsrCad_cid)
                .Hash(this.DataCad_cid)
                .Hash(this.CodNacao_cid)
                .Hash(this.CodDIMOB_Cid)
                .Hash(this.CodMunicipio_cid)
                .Hash(this.AtInat_cid)
                .Hash(this.CodSIAF_cid)
                .Hash(this.CodigoDNE_cid);
    }
}
