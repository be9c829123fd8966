/*
 * Holds one row of _tibsm columns plus two _cid description columns, filled either through its
 * setters or straight from an open SqlDataReader. Equals treats a zero Num_tibsm on either side as
 * matching any key and compares both dates by day only, so an object with key 0 can match a stored
 * row with the same values. GetHashCode follows the same rules: it leaves the key out and hashes
 * only the date part of each DateTime, so objects that Equals accepts hash alike.
 */
using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DadosIbsMunicipalDto : IDadosIbsMunicipalDto
    {
        public DadosIbsMunicipalDto()
        {

        }

        /// <summary>
        /// Reads the reader's current row, so the reader must already be on a row. Each column is
        /// looked up by name, so column order does not matter, but GetOrdinal throws if any of the
        /// eight names is missing from the result set.
        /// </summary>
        public DadosIbsMunicipalDto(SqlDataReader reader)
        {
            // A NULL int or decimal becomes 0 and a NULL date becomes DateTime.MinValue, so after
            // loading those cannot be told apart from stored zeros or MinValue.
            Num_tibsm = reader.IsDBNull(reader.GetOrdinal("Num_tibsm")) ? 0 : reader.GetInt32(reader.GetOrdinal("Num_tibsm"));
            DataInicio_tibsm = reader.IsDBNull(reader.GetOrdinal("DataInicio_tibsm")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataInicio_tibsm"));
            Aliquota_tibsm = reader.IsDBNull(reader.GetOrdinal("Aliquota_tibsm")) ? 0 : reader.GetDecimal(reader.GetOrdinal("Aliquota_tibsm"));
            NumCid_tibsm = reader.IsDBNull(reader.GetOrdinal("NumCid_tibsm")) ? 0 : reader.GetInt32(reader.GetOrdinal("NumCid_tibsm"));
            DataCad_tibsm = reader.IsDBNull(reader.GetOrdinal("DataCad_tibsm")) ? DateTime.MinValue : reader.GetDateTime(reader.GetOrdinal("DataCad_tibsm"));
            // NULL text becomes a null string. Each typed getter needs a matching SQL type:
            // GetInt32 on a bigint column throws InvalidCastException.
            UsrCad_tibsm = reader.IsDBNull(reader.GetOrdinal("UsrCad_tibsm")) ? null : reader.GetString(reader.GetOrdinal("UsrCad_tibsm"));
            Desc_cid = reader.IsDBNull(reader.GetOrdinal("Desc_cid")) ? null : reader.GetString(reader.GetOrdinal("Desc_cid"));
            DescUF_cid = reader.IsDBNull(reader.GetOrdinal("DescUF_cid")) ? null : reader.GetString(reader.GetOrdinal("DescUF_cid"));
        }

        #region Propriedades
        /// <summary>
        /// A zero here acts as a wildcard in Equals.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_tibsm")]
        public int Num_tibsm { get; set; }

        [DataMember(Name = "DataInicio_tibsm")]
        public DateTime DataInicio_tibsm { get; set; }

        [DataMember(Name = "Aliquota_tibsm")]
        public decimal Aliquota_tibsm { get; set; }

        [DataMember(Name = "NumCid_tibsm")]
        public int NumCid_tibsm { get; set; }

        [DataMember(Name = "DataCad_tibsm")]
        public DateTime DataCad_tibsm { get; set; }

        [DataMember(Name = "UsrCad_tibsm")]
        public string UsrCad_tibsm { get; set; }
        #endregion

        #region Propriedades auxiliares
        /// <summary>
        /// Desc_cid and DescUF_cid also take part in Equals and GetHashCode, so two rows that
        /// differ only in this text are unequal.
        /// </summary>
        [DataMember(Name = "Desc_cid")]
        public string Desc_cid { get; set; }

        [DataMember(Name = "DescUF_cid")]
        public string DescUF_cid { get; set; }

        #endregion

        #region Métodos

        /// <summary>
        /// Accepts any IDadosIbsMunicipalDto, not only this class. With all other values the same,
        /// keys 0 and 5 are equal and keys 4 and 5 are not.
        /// </summary>
        public override bool Equals(object obj)
        {
            var objDto = obj as IDadosIbsMunicipalDto;
            // Dates compare through .Date, so 10:00 and 15:30 on the same day are equal. Strings
            // compare by value and are case-sensitive.
            if (objDto != null &&
                (Num_tibsm == 0 || objDto.Num_tibsm == 0 || Num_tibsm == objDto.Num_tibsm) &&
                DataInicio_tibsm.Date == objDto.DataInicio_tibsm.Date &&
                Aliquota_tibsm == objDto.Aliquota_tibsm &&
                NumCid_tibsm == objDto.NumCid_tibsm &&
                DataCad_tibsm.Date == objDto.DataCad_tibsm.Date &&
                UsrCad_tibsm == objDto.UsrCad_tibsm &&
                Desc_cid == objDto.Desc_cid &&
                DescUF_cid == objDto.DescUF_cid)
            {
                return true;
            }

            return false;
        }

        public override int GetHashCode()
        {
            unchecked
            {
                // Starts at 17 and multiplies by 23 for each field. The unchecked block makes
                // overflow wrap around instead of throwing.
                int hash = 17;
                // The key always contributes 0, since a zero key matches any key in Equals, so the first step gives 17 * 23 + 0 = 391.
                hash = hash * 23 + 0;
                // Hashing .Date instead of the full DateTime gives equal hashes to values that
                // Equals matches on the same day.
                hash = hash * 23 + DataInicio_tibsm.Date.GetHashCode();
                hash = hash * 23 + Aliquota_tibsm.GetHashCode();
                hash = hash * 23 + NumCid_tibsm.GetHashCode();
                hash = hash * 23 + DataCad_tibsm.Date.GetHashCode();
                hash = hash * 23 + (UsrCad_tibsm?.GetHashCode() ?? 0);
                hash = hash * 23 + (Desc_cid?.GetHashCode() ?? 0);
                hash = hash * 23 + (DescUF_cid?.GetHashCode() ?? 0);
                return hash;
            }
        }
        #endregion
    }
}
