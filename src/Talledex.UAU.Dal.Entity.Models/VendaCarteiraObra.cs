/*
 * Maps one row of the VendaCarteiraObra table to a seven-property data-contract class keyed by
 * Id_vco. Equals(object) casts to IVendaCarteiraObra and calls the typed Equals. GetHashCode
 * hashes the same seven fields in the same order, keeping equal objects on equal hashes.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{

    [Table("VendaCarteiraObra")]
    [DataContract]
    public class VendaCarteiraObra : IEquatable<IVendaCarteiraObra>, IVendaCarteiraObra
    {
        #region Properties

        [Key]
        [DataMember(Name = "Id_vco")]
        public int Id_vco { get; set; }

        [DataMember(Name = "Idvc_vco")]
        public int Idvc_vco { get; set; }

        [DataMember(Name = "Empresa_vco")]
        public short Empresa_vco { get; set; }

        [DataMember(Name = "Obra_vco")]
        public string Obra_vco { get; set; }

        /// <summary>
        /// PadraoCobranca_vco is the only nullable field here. Null and 0 are distinct values, so a
        /// record with no billing setting never equals one holding 0.
        /// </summary>
        [DataMember(Name = "PadraoCobranca_vco")]
        public int? PadraoCobranca_vco { get; set; }

        [DataMember(Name = "UsrCad_vco")]
        public string UsrCad_vco { get; set; }

        [DataMember(Name = "DataCad_vco")]
        public DateTime DataCad_vco { get; set; }
        #endregion

        /// <summary>
        /// Because every setter is public and every field is hashed, changing any property of an
        /// instance stored in a hash set or used as a dictionary key leaves it under a stale hash.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
            .Hash(Id_vco)
            .Hash(Idvc_vco)
            .Hash(Empresa_vco)
            .Hash(Obra_vco)
            .Hash(PadraoCobranca_vco)
            .Hash(UsrCad_vco)
            .Hash(DataCad_vco);

        public override bool Equals(object obj) => Equals(obj as IVendaCarteiraObra);

        /// <summary>
        /// Equality compares the same fields that GetHashCode combines; a field added to one must
        /// be added to the other.
        /// </summary>
        public bool Equals(IVendaCarteiraObra other)
        {
            if (other == null)
            {
                return false;
            }

            return Id_vco == other.Id_vco
                && Idvc_vco == other.Idvc_vco
                && Empresa_vco == other.Empresa_vco
                && Obra_vco == other.Obra_vco
                && PadraoCobranca_vco == other.PadraoCobranca_vco
                && UsrCad_vco == other.UsrCad_vco
                && DataCad_vco == other.DataCad_vco;
        }
    }
}
