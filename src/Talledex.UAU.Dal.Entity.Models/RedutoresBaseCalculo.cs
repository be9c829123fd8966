/*
 * Maps a row of the RedutorSocial table to three decimal amounts, a start date and registration
 * data. An instance is filled either through the property setters or straight from a
 * SqlDataReader. Equality is loose: an id of 0 on either side matches any id, and both dates are
 * compared by calendar day. GetHashCode mirrors this by leaving out Num_rs and hashing only the
 * Date part of each date.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using System.Runtime.Serialization;
    using System.Data.SqlClient;

    [Table("RedutorSocial")]
    [DataContract]
    public class RedutoresBaseCalculo : IRedutoresBaseCalculo, IDataBase
    {
        [Key]
        [DataMember(Name = "Num_rs")]
        public int Num_rs { get; set; }
        [DataMember(Name = "DataInicio_rs")]
        public DateTime DataInicio_rs { get; set; }
        [DataMember(Name = "ValorImovelNovo_rs")]
        public decimal ValorImovelNovo_rs { get; set; }
        [DataMember(Name = "ValorLoteResidencial_rs")]
        public decimal ValorLoteResidencial_rs { get; set; }
        [DataMember(Name = "ValorAluguel_rs")]
        public decimal ValorAluguel_rs { get; set; }
        [DataMember(Name = "UsrCad_rs")]
        public string UsrCad_rs { get; set; }
        [DataMember(Name = "DataCad_rs")]
        public DateTime DataCad_rs { get; set; }
        
        public RedutoresBaseCalculo() { }

        /// <summary>
        /// The constructor reads the reader's current row, so Read must have returned true first.
        /// Each column is looked up by name, and a missing name throws. A DBNull becomes 0,
        /// DateTime.MinValue or null.
        /// </summary>
        public RedutoresBaseCalculo(SqlDataReader reader)
        {
            Num_rs = reader.IsDBNull(reader.GetOrdinal("Num_rs")) ? 0 : reader.GetInt32(reader.GetOrdinal("Num_rs"));
            DataInicio_rs = reader.IsDBNull(reader.GetOrdinal("DataInicio_rs")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataInicio_rs"));
            ValorImovelNovo_rs = reader.IsDBNull(reader.GetOrdinal("ValorImovelNovo_rs")) ? 0 : reader.GetDecimal(reader.GetOrdinal("ValorImovelNovo_rs"));
            ValorLoteResidencial_rs = reader.IsDBNull(reader.GetOrdinal("ValorLoteResidencial_rs")) ? 0 : reader.GetDecimal(reader.GetOrdinal("ValorLoteResidencial_rs"));
            ValorAluguel_rs = reader.IsDBNull(reader.GetOrdinal("ValorAluguel_rs")) ? 0 : reader.GetDecimal(reader.GetOrdinal("ValorAluguel_rs"));
            UsrCad_rs = reader.IsDBNull(reader.GetOrdinal("UsrCad_rs")) ? null : reader.GetString(reader.GetOrdinal("UsrCad_rs"));
            DataCad_rs = reader.IsDBNull(reader.GetOrdinal("DataCad_rs")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataCad_rs"));
        }

        public override bool Equals(object obj)
        {
            if (obj is IRedutoresBaseCalculo other)
            {
                // Example: an instance with Num_rs 0 and DataInicio_rs at 10:30 equals one with
                // Num_rs 42 and the same day at 00:00, as long as the three amounts, UsrCad_rs and
                // the DataCad_rs day all match.
                if ((Num_rs == 0 || other.Num_rs == 0 || Num_rs == other.Num_rs) &&
                    DataInicio_rs.Date == other.DataInicio_rs.Date &&
                    ValorImovelNovo_rs == other.ValorImovelNovo_rs &&
                    ValorLoteResidencial_rs == other.ValorLoteResidencial_rs &&
                    ValorAluguel_rs == other.ValorAluguel_rs &&
                    UsrCad_rs == other.UsrCad_rs &&
                    DataCad_rs.Date == other.DataCad_rs.Date)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// The seed is 17 * 23 = 391. Each later field is added after the running total is
        /// multiplied by 23, and a null UsrCad_rs adds 0.
        /// </summary>
        public override int GetHashCode()
        {
            // Num_rs is left out, since an id of 0 matches any id in Equals. The dates are
            // hashed by day only, as Equals compares them.
            return (((((((unchecked(17 * 23) + DataInicio_rs.Date.GetHashCode()) * 23
                + ValorImovelNovo_rs.GetHashCode()) * 23 + ValorLoteResidencial_rs.GetHashCode()) * 23 + ValorAluguel_rs.GetHashCode()) * 23
                + (UsrCad_rs?.GetHashCode() ?? 0)) * 23 + DataCad_rs.Date.GetHashCode()));
        }
    }
}
