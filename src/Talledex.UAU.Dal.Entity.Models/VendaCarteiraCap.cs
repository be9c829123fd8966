/*
 * Maps one row of the VendaCarteiraCap table to a five-property data-contract class: a key, an
 * integer reference, a text value, and who registered it and when. Equals(object) defers to the
 * typed Equals, and GetHashCode combines the same five fields, so instances compare by value.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaCarteiraCap")]
    [DataContract]
    public class VendaCarteiraCap : IEquatable<IVendaCarteiraCap>, IVendaCarteiraCap
    {
        #region Properties

        [Key]
        [DataMember(Name = "Id_vcc")]
        public int Id_vcc { get; set; }

        [DataMember(Name = "Idvc_vcc")]
        public int Idvc_vcc { get; set; }

        [DataMember(Name = "Cap_vcc")]
        public string Cap_vcc { get; set; }

        [DataMember(Name = "UsrCad_vcc")]
        public string UsrCad_vcc { get; set; }

        [DataMember(Name = "DataCad_vcc")]
        public DateTime DataCad_vcc { get; set; }
        #endregion

        public override int GetHashCode() => HashCode.Start
            .Hash(Id_vcc)
            .Hash(Idvc_vcc)
            .Hash(Cap_vcc)
            .Hash(UsrCad_vcc)
            .Hash(DataCad_vcc);

        /// <summary>
        /// A null argument or a type not implementing IVendaCarteiraCap becomes null under as and
        /// compares false. Cap_vcc and UsrCad_vcc are matched with ordinal, case-sensitive string
        /// ==.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaCarteiraCap);

        public bool Equals(IVendaCarteiraCap other)
        {
            if (other == null)
            {
                return false;
            }

            // Equality compares the same five fields that GetHashCode combines.
            return Id_vcc == other.Id_vcc
                && Idvc_vcc == other.Idvc_vcc
                && Cap_vcc == other.Cap_vcc
                && UsrCad_vcc == other.UsrCad_vcc
                && DataCad_vcc == other.DataCad_vcc;
        }
    }
}
