/*
 * Holds one row of the ControleSPCSerasa table, identified by Id_cspc, with company, obra, sale,
 * installment type and numbers, installment value, status, rule id, and registration user and
 * date. Equality is field by field over all thirteen properties, and the hash combines the same
 * set, so equal instances hash alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models {
    /// <summary>
    /// DataMember without a Name keeps each property's own name as its serialized name.
    /// </summary>
    [DataContract]
    [Table("ControleSPCSerasa")]
    public class ControleSPCSerasa : IEquatable<IControleSPCSerasa>, IControleSPCSerasa
    {
        /// <summary>
        /// Id_cspc is the only property marked as key.
        /// </summary>
        [Key] [DataMember] public Int32    Id_cspc { get; set; }
        [DataMember] public Int16  Empresa_cspc { get; set; }
        [DataMember] public String Obra_cspc { get; set; }
        [DataMember] public Int32  NumVen_cspc { get; set; }
        [DataMember] public String TipoPar_cspc { get; set; }
        [DataMember] public Int32  NumParc_cspc { get; set; }
        [DataMember] public Int32  NumParcGer_cspc { get; set; }
        [DataMember] public Decimal ValParc_cspc { get; set; }
        /// <summary>
        /// NumInt_cspc and Status_cspc are bytes, so they only hold 0 to 255.
        /// </summary>
        [DataMember] public Byte   NumInt_cspc { get; set; }
        [DataMember] public Byte   Status_cspc { get; set; }
        [DataMember] public Int32  IdRegra_cspc { get; set; }
        [DataMember] public String UsrCad_cspc { get; set; }
        [DataMember] public DateTime DataCad_cspc { get; set; }
        /// <summary>
        /// Null is never equal. Otherwise all thirteen properties must match.
        /// </summary>
        public Boolean Equals(IControleSPCSerasa other)
        {
            if (other is null)
            {
                return false;
            }

            // String properties compare with ==, which is ordinal and case-sensitive, and two
            // nulls count as equal.
            return Id_cspc == other.Id_cspc && Empresa_cspc == other.Empresa_cspc && Obra_cspc == other.Obra_cspc
                && NumVen_cspc == other.NumVen_cspc && TipoPar_cspc == other.TipoPar_cspc && NumParc_cspc == other.NumParc_cspc
                && NumParcGer_cspc == other.NumParcGer_cspc && ValParc_cspc == other.ValParc_cspc && NumInt_cspc == other.NumInt_cspc
                && Status_cspc == other.Status_cspc && IdRegra_cspc == other.IdRegra_cspc && UsrCad_cspc == other.UsrCad_cspc
                && DataCad_cspc == other.DataCad_cspc;
        }
        /// <summary>
        /// An object that is not an IControleSPCSerasa becomes null through the as cast, so it is
        /// never equal.
        /// </summary>
        public override Boolean Equals(Object obj)
            => Equals(obj as IControleSPCSerasa);
        /// <summary>
        /// Lists all thirteen properties. A new column must be added here and to Equals as well.
        /// </summary>
        public override Int32 GetHashCode()
            => HashCode.Start
              .Hash(Id_cspc)
              .Hash(Empresa_cspc)
              .Hash(Obra_cspc)
              .Hash(NumVen_cspc)
              .Hash(TipoPar_cspc)
              .Hash(NumParc_cspc)
              .Hash(NumParcGer_cspc)
              .Hash(ValParc_cspc)
              .Hash(NumInt_cspc)
              .Hash(Status_cspc)
              .Hash(IdRegra_cspc)
              .Hash(UsrCad_cspc)
              .Hash(DataCad_cspc);
    }
}
