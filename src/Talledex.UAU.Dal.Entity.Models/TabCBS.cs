/*
 * Holds one row of the TabCBS table. Its object-level Equals and XOR-combined GetHashCode both use
 * all five properties, so equal objects always produce equal hashes.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("TabCBS")]
    [DataContract]
    public class TabCBS : ITabCBS
    {
        [Key]
        [DataMember(Name = "Num_tcbs")]
        public int Num_tcbs { get; set; }

        [DataMember(Name = "DataInicio_tcbs")]
        public DateTime DataInicio_tcbs { get; set; }

        [DataMember(Name = "Aliquota_tcbs")]
        public decimal Aliquota_tcbs { get; set; }

        [DataMember(Name = "DataCad_tcbs")]
        public DateTime DataCad_tcbs { get; set; }

        [DataMember(Name = "UsrCad_tcbs")]
        public string UsrCad_tcbs { get; set; }

        public override bool Equals(object obj)
        {
            // The as-cast turns null or a non-ITabCBS argument into null, which yields false. Any
            // ITabCBS implementation with matching values compares equal, not only TabCBS
            // instances.
            var item = obj as ITabCBS;
            if (ReferenceEquals(item, null))
            {
                return false;
            }

            return item.Num_tcbs == Num_tcbs &&
                   item.DataInicio_tcbs == DataInicio_tcbs &&
                   item.Aliquota_tcbs == Aliquota_tcbs &&
                   item.DataCad_tcbs == DataCad_tcbs &&
                   item.UsrCad_tcbs == UsrCad_tcbs;
        }

        public override int GetHashCode()
        {
            // A null UsrCad_tcbs contributes 0 here, matching Equals, where two null strings
            // compare equal.
            return Num_tcbs.GetHashCode() ^
                   DataInicio_tcbs.GetHashCode() ^
                   Aliquota_tcbs.GetHashCode() ^
                   DataCad_tcbs.GetHashCode() ^
                   (UsrCad_tcbs?.GetHashCode() ?? 0);
        }
    }
}
