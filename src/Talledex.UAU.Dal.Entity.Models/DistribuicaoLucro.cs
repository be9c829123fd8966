/*
 * Maps one row of the DistribuicaoLucro table to an object for the project's Dapper attributes and
 * for DataContract serialization. Id_dl is the only Key column. Empresa_dl and
 * NumContratoEspecial_dl are nullable, and the remaining columns are value types or strings.
 * Hashing and comparison rest on Id_dl alone, so editing any other column never changes how two
 * objects compare.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucro")]
    [DataContract]
    public class DistribuicaoLucro : IEquatable<IDistribuicaoLucro>, IDistribuicaoLucro
    {
        [Talledex.UAU.Dal.Dapper.Attributes.Key]
        [DataMember(Name = "Id_dl")]
        public int Id_dl { get; set; }

        [DataMember(Name = "TipoContrato_dl")]
        public byte TipoContrato_dl { get; set; }

        [DataMember(Name = "Empresa_dl")]
        public Int16? Empresa_dl { get; set; }

        [DataMember(Name = "Obra_dl")]
        public string Obra_dl { get; set; }

        [DataMember(Name = "ItemProc_dl")]
        public string ItemProc_dl { get; set; }

        [DataMember(Name = "ItemSI_dl")]
        public string ItemSI_dl { get; set; }

        [DataMember(Name = "HistProcPag_dl")]
        public string HistProcPag_dl { get; set; }

        [DataMember(Name = "HistTransf_dl")]
        public string HistTransf_dl { get; set; }

        [DataMember(Name = "UsrCad_dl")]
        public string UsrCad_dl { get; set; }

        [DataMember(Name = "DataCad_dl")]
        public DateTime DataCad_dl { get; set; }

        [DataMember(Name = "CapDebito_dl")]
        public string CapDebito_dl { get; set; }

        [DataMember(Name = "CategMovFin_dl")]
        public string CategMovFin_dl { get; set; }

        [DataMember(Name = "NumContratoEspecial_dl")]
        public int? NumContratoEspecial_dl { get; set; }

        [DataMember(Name = "GerarDocFiscalAutomatico_dl")]
        public bool GerarDocFiscalAutomatico_dl { get; set; }

        /// <summary>
        /// The hash uses only Id_dl, the same field the typed Equals compares, so objects that
        /// compare equal always hash equally. If Id_dl changes while the object is a HashSet member
        /// or a dictionary key, the object is left in the wrong bucket.
        /// </summary>
        public override int GetHashCode() => HashCode.Start.Hash(Id_dl);
        /// <summary>
        /// The as cast turns an argument of any other type into null, so it compares unequal. Any
        /// IDistribuicaoLucro implementation, not only this class, can compare equal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucro);
        /// <summary>
        /// Returns false for null. Otherwise equality compares the key Id_dl.
        /// </summary>
        public bool Equals(IDistribuicaoLucro other)
        {
            if (other == null)
                return false;

            return Id_dl == other.Id_dl;
        }
    }
}
