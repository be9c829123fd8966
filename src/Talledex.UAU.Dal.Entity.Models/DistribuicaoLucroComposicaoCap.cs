/*
 * Maps one row of the DistribuicaoLucroComposicaoCap table, identified by the pair of ExplicitKey
 * columns Iddlc_dlccp and Cap_dlccp. The class holds nothing else, so equality and hashing cover
 * every column.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroComposicaoCap")]
    [DataContract]
    public class DistribuicaoLucroComposicaoCap : IEquatable<IDistribuicaoLucroComposicaoCap>, IDistribuicaoLucroComposicaoCap
    {
        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Iddlc_dlccp")]
        public int Iddlc_dlccp { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Cap_dlccp")]
        public string Cap_dlccp { get; set; }

        public override int GetHashCode() => HashCode.Start.Hash(Iddlc_dlccp).Hash(Cap_dlccp);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroComposicaoCap);
        public bool Equals(IDistribuicaoLucroComposicaoCap other)
        {
            if (other == null)
                return false;

            // The string part uses ordinal, case-sensitive ==, so (3, "X1") and (3, "x1") are
            // different keys. Two null Cap_dlccp values with the same Iddlc_dlccp do match.
            return Iddlc_dlccp == other.Iddlc_dlccp
                && Cap_dlccp == other.Cap_dlccp;
        }
    }
}
