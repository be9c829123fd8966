/*
 * Maps one row of the DistribuicaoLucroGeradaSocioTransfBco table, identified by six ExplicitKey
 * columns: Id_dlgst, EmpresaTb_dlgst, NumDocTb_dlgst, DataTb_dlgst, BcoDebTb_dlgst and
 * ContaDebTb_dlgst. These six make up the whole row, so equality and hashing depend on every
 * property. Changing any one of them while the object is a set member or dictionary key leaves it
 * in the wrong bucket.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroGeradaSocioTransfBco")]
    [DataContract]
    public class DistribuicaoLucroGeradaSocioTransfBco : IEquatable<IDistribuicaoLucroGeradaSocioTransfBco>, IDistribuicaoLucroGeradaSocioTransfBco
    {
        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "Id_dlgst")]
        public int Id_dlgst { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "EmpresaTb_dlgst")]
        public Int16 EmpresaTb_dlgst { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "NumDocTb_dlgst")]
        public string NumDocTb_dlgst { get; set; }

        /// <summary>
        /// The DateTime is part of the key, and DateTime == compares ticks only and ignores Kind.
        /// Values one millisecond apart are therefore different keys, while a Local and a Utc value
        /// with the same ticks are equal.
        /// </summary>
        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "DataTb_dlgst")]
        public DateTime DataTb_dlgst { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "BcoDebTb_dlgst")]
        public Int16 BcoDebTb_dlgst { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.ExplicitKey]
        [DataMember(Name = "ContaDebTb_dlgst")]
        public string ContaDebTb_dlgst { get; set; }

        public override int GetHashCode() => HashCode.Start.Hash(Id_dlgst).Hash(EmpresaTb_dlgst).Hash(NumDocTb_dlgst).Hash(DataTb_dlgst).Hash(BcoDebTb_dlgst).Hash(ContaDebTb_dlgst);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroGeradaSocioTransfBco);
        public bool Equals(IDistribuicaoLucroGeradaSocioTransfBco other)
        {
            if (other == null)
                return false;

            return Id_dlgst == other.Id_dlgst
                && EmpresaTb_dlgst == other.EmpresaTb_dlgst
                && NumDocTb_dlgst == other.NumDocTb_dlgst
                && DataTb_dlgst == other.DataTb_dlgst
                && BcoDebTb_dlgst == other.BcoDebTb_dlgst
                && ContaDebTb_dlgst == other.ContaDebTb_dlgst;
        }
    }
}
