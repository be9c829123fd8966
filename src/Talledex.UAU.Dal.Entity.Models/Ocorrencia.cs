/*
 * Maps a row of the Ocorrencia table to a class keyed by Num_oco, with value equality over its two
 * properties. Equals(object) hands off to the typed overload, and GetHashCode hashes the same two
 * values in order, so equal instances hash alike.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [SqlServerName]
    [Table("Ocorrencia")]
    public class Ocorrencia : IOcorrencia, IEquatable<IOcorrencia>
    {
        [DataMember(Name = "Num_oco")]
        [Key]
        public Int32 Num_oco { get; set; }
        
        [DataMember(Name = "Descr_oco")]
        public String Descr_oco { get; set; }
        
        public override Boolean Equals(Object obj)
        {
            // Any IOcorrencia implementation with the same values counts as equal; other types
            // arrive as null and give false.
            return this.Equals(obj as IOcorrencia);
        }
        
        /// <summary>
        /// Equality compares Num_oco and Descr_oco, the two columns that are hashed.
        /// </summary>
        public Boolean Equals(IOcorrencia other)
        {
            if (other is null)
                return false;
            return this.Num_oco == other.Num_oco
                && this.Descr_oco == other.Descr_oco;
        }
        
        public override Int32 GetHashCode()
        {
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(this.Num_oco);
            hashCode = hashCode.Hash(this.Descr_oco);
            return hashCode;
        }
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
