/*
 * Maps one row of the DistribuicaoLucroGerada table, identified by the Key column Id_dlg. Each row
 * holds a required int Iddl_dlg, the registering and approving user strings, and several dates.
 * DataAprov_dlg is the only nullable date, so null there means no approval date is set.
 * DataCad_dlg, DataDistribuicao_dlg, DataInicioApuracao_dlg and DataFinalApurcao_dlg always hold a
 * DateTime, which is DateTime.MinValue on a new instance.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroGerada")]
    [DataContract]
    public class DistribuicaoLucroGerada : IEquatable<IDistribuicaoLucroGerada>, IDistribuicaoLucroGerada
    {
        [Talledex.UAU.Dal.Dapper.Attributes.Key]
        [DataMember(Name = "Id_dlg")]
        public int Id_dlg { get; set; }

        [DataMember(Name = "Iddl_dlg")]
        public int Iddl_dlg { get; set; }

        [DataMember(Name = "UsrCad_dlg")]
        public string UsrCad_dlg { get; set; }

        [DataMember(Name = "DataCad_dlg")]
        public DateTime DataCad_dlg { get; set; }

        [DataMember(Name = "UsrAprov_dlg")]
        public string UsrAprov_dlg { get; set; }

        [DataMember(Name = "DataAprov_dlg")]
        public DateTime? DataAprov_dlg { get; set; }

        [DataMember(Name = "DataDistribuicao_dlg")]
        public DateTime DataDistribuicao_dlg { get; set; }

        [DataMember(Name = "DataInicioApuracao_dlg")]
        public DateTime DataInicioApuracao_dlg { get; set; }

        [DataMember(Name = "DataFinalApurcao_dlg")]
        public DateTime DataFinalApurcao_dlg { get; set; }

        public override int GetHashCode() => HashCode.Start.Hash(Id_dlg);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroGerada);
        /// <summary>
        /// Only Id_dlg decides equality. The approval fields and dates can therefore be filled in
        /// later without changing how the object compares or hashes.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGerada other)
        {
            if (other == null)
                return false;

            return Id_dlg == other.Id_dlg;
        }
    }
}
