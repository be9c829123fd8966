/*
 * Maps one row of the DistribuicaoLucroComposicaoObra table, keyed by the three ExplicitKey
 * columns Iddlc_dlco, Empresa_dlco and Obra_dlco, which are also its only properties. Empresa_dlco
 * is a non-nullable Int16, so an instance that never sets it holds 0 rather than null.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroComposicaoObra")]
    [DataContract]
    public class DistribuicaoLucroComposicaoObra : IEquatable<IDistribuicaoLucroComposicaoObra>, IDistribuicaoLucroComposicaoObra
    {
        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Iddlc_dlco")]
        public int Iddlc_dlco { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Empresa_dlco")]
        public Int16 Empresa_dlco { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Obra_dlco")]
        public string Obra_dlco { get; set; }

        public override int GetHashCode() => HashCode.Start.Hash(Iddlc_dlco).Hash(Empresa_dlco).Hash(Obra_dlco);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroComposicaoObra);
        public bool Equals(IDistribuicaoLucroComposicaoObra other)
        {
            if (other == null)
                return false;

            // All three parts must match. For example, (1, 2, "OB1") and (1, 3, "OB1") differ only
            // in Empresa_dlco and so are unequal. The Obra_dlco comparison is ordinal and
            // case-sensitive.
            return Iddlc_dlco == other.Iddlc_dlco
                && Empresa_dlco == other.Empresa_dlco
                && Obra_dlco == other.Obra_dlco;
        }
    }
}
