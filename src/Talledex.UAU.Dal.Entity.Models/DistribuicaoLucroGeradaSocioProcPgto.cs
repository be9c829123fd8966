/*
 * Maps one row of the DistribuicaoLucroGeradaSocioProcPgto table that is nothing but a four-part
 * key. Id_dlgsp, Empresa_dlgsp, Obra_dlgsp and NumProc_dlgsp are all ExplicitKey columns. Because
 * every property belongs to the key, equality and hashing cover the whole row.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroGeradaSocioProcPgto")]
    [DataContract]
    public class DistribuicaoLucroGeradaSocioProcPgto : IEquatable<IDistribuicaoLucroGeradaSocioProcPgto>, IDistribuicaoLucroGeradaSocioProcPgto
    {
        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Id_dlgsp")]
        public int Id_dlgsp { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Empresa_dlgsp")]
        public Int16 Empresa_dlgsp { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Obra_dlgsp")]
        public string Obra_dlgsp { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "NumProc_dlgsp")]
        public int NumProc_dlgsp { get; set; }

        /// <summary>
        /// Hashes the same four fields that Equals compares, so equal objects always land in the
        /// same hash bucket.
        /// </summary>
        public override int GetHashCode() => HashCode.Start.Hash(Id_dlgsp).Hash(Empresa_dlgsp).Hash(Obra_dlgsp).Hash(NumProc_dlgsp);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroGeradaSocioProcPgto);
        public bool Equals(IDistribuicaoLucroGeradaSocioProcPgto other)
        {
            if (other == null)
                return false;

            // Each of the four fields must match. For example, (5, 1, "OB1", 100) and (5, 1,
            // "OB1", 101) are distinct rows, and Obra_dlgsp is compared ordinally and
            // case-sensitively.
            return Id_dlgsp == other.Id_dlgsp
                && Empresa_dlgsp == other.Empresa_dlgsp
                && Obra_dlgsp == other.Obra_dlgsp
                && NumProc_dlgsp == other.NumProc_dlgsp;
        }
    }
}
