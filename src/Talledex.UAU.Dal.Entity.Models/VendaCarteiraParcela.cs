/*
 * Maps one row of the VendaCarteiraParcela table to a five-property data-contract class keyed by
 * Id_vcp. Equals(object) forwards to the typed Equals through an as cast. GetHashCode combines the
 * same five fields.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaCarteiraParcela")]
    [DataContract]
    public class VendaCarteiraParcela : IEquatable<IVendaCarteiraParcela>, IVendaCarteiraParcela
    {
        #region Properties

        [Key]
        [DataMember(Name = "Id_vcp")]
        public int Id_vcp { get; set; }

        /// <summary>
        /// Both the property and its serialized name start with a lowercase letter. Data-contract
        /// member names are matched case-sensitively, so serialized data must use idvc_vcp exactly.
        /// </summary>
        [DataMember(Name = "idvc_vcp")]
        public int idvc_vcp { get; set; }

        [DataMember(Name = "Parcela_vcp")]
        public string Parcela_vcp { get; set; }

        [DataMember(Name = "UsrCad_vcp")]
        public string UsrCad_vcp { get; set; }

        [DataMember(Name = "DataCad_vcp")]
        public DateTime DataCad_vcp { get; set; }
        #endregion

        /// <summary>
        /// Starts from HashCode.Start and chains the five fields in Equals' order, so equal records
        /// produce equal hashes.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
            .Hash(Id_vcp)
            .Hash(idvc_vcp)
            .Hash(Parcela_vcp)
            .Hash(UsrCad_vcp)
            .Hash(DataCad_vcp);

        public override bool Equals(object obj) => Equals(obj as IVendaCarteiraParcela);

        /// <summary>
        /// Equality compares the five hashed fields, and a null argument returns false.
        /// </summary>
        public bool Equals(IVendaCarteiraParcela other)
        {
            if (other == null)
            {
                return false;
            }

            return Id_vcp == other.Id_vcp
                && idvc_vcp == other.idvc_vcp
                && Parcela_vcp == other.Parcela_vcp
                && UsrCad_vcp == other.UsrCad_vcp
                && DataCad_vcp == other.DataCad_vcp;
        }
    }
}
