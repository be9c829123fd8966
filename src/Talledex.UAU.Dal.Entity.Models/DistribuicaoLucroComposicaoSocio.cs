/*
 * Maps one row of the DistribuicaoLucroComposicaoSocio table, identified only by the Key column
 * Id_dlcs. Each row carries Iddlc_dlcs, the optional EmpresaSocio_dlcs and CodPesSocio_dlcs, and
 * the decimal PercentualSocio_dlcs.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroComposicaoSocio")]
    [DataContract]
    public class DistribuicaoLucroComposicaoSocio : IEquatable<IDistribuicaoLucroComposicaoSocio>, IDistribuicaoLucroComposicaoSocio
    {
        [Talledex.UAU.Dal.Dapper.Attributes.Key]
        [DataMember(Name = "Id_dlcs")]
        public int Id_dlcs { get; set; }

        [DataMember(Name = "Iddlc_dlcs")]
        public int Iddlc_dlcs { get; set; }

        [DataMember(Name = "EmpresaSocio_dlcs")]
        public Int16? EmpresaSocio_dlcs { get; set; }

        [DataMember(Name = "CodPesSocio_dlcs")]
        public int? CodPesSocio_dlcs { get; set; }

        /// <summary>
        /// A non-nullable decimal, so an instance that never sets it holds 0. It plays no part in
        /// Equals or GetHashCode, and nothing in this class checks its range.
        /// </summary>
        [DataMember(Name = "PercentualSocio_dlcs")]
        public decimal PercentualSocio_dlcs { get; set; }

        public override int GetHashCode() => HashCode.Start.Hash(Id_dlcs);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroComposicaoSocio);
        /// <summary>
        /// Two rows with the same Id_dlcs but different percentages, say 40 and 60, compare equal.
        /// </summary>
        public bool Equals(IDistribuicaoLucroComposicaoSocio other)
        {
            if (other == null)
                return false;

            return Id_dlcs == other.Id_dlcs;
        }
    }
}
