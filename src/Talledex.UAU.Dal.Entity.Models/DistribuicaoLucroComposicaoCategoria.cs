/*
 * Maps one row of the DistribuicaoLucroComposicaoCategoria table as a pure key pair. Iddlc_dlcc
 * and CategMovFin_dlcc are both ExplicitKey columns and the only properties, so the whole record
 * identifies the row.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroComposicaoCategoria")]
    [DataContract]
    public class DistribuicaoLucroComposicaoCategoria : IEquatable<IDistribuicaoLucroComposicaoCategoria>, IDistribuicaoLucroComposicaoCategoria
    {
        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Iddlc_dlcc")]
        public int Iddlc_dlcc { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "CategMovFin_dlcc")]
        public string CategMovFin_dlcc { get; set; }

        /// <summary>
        /// The hash takes the same two fields, in the same order, that Equals compares. Objects
        /// that compare equal therefore always hash equally as set members or dictionary keys.
        /// </summary>
        public override int GetHashCode() => HashCode.Start.Hash(Iddlc_dlcc).Hash(CategMovFin_dlcc);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroComposicaoCategoria);
        public bool Equals(IDistribuicaoLucroComposicaoCategoria other)
        {
            if (other == null)
                return false;

            return Iddlc_dlcc == other.Iddlc_dlcc
                && CategMovFin_dlcc == other.CategMovFin_dlcc;
        }
    }
}
