/*
 * Maps one row of the DistribuicaoLucroGeradaValor table, identified by the Key column Id_dlgv.
 * Each row holds a nullable Iddlg_dlgv, the two byte codes Composicao_dlgv and TipoValor_dlgv, an
 * optional decimal Valor_dlgv and the description string Descricao_dlgv.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroGeradaValor")]
    [DataContract]
    public class DistribuicaoLucroGeradaValor : IEquatable<IDistribuicaoLucroGeradaValor>, IDistribuicaoLucroGeradaValor
    {
        [Talledex.UAU.Dal.Dapper.Attributes.Key]
        [DataMember(Name = "Id_dlgv")]
        public int Id_dlgv { get; set; }

        [DataMember(Name = "Iddlg_dlgv")]
        public int? Iddlg_dlgv { get; set; }

        [DataMember(Name = "Composicao_dlgv")]
        public byte Composicao_dlgv { get; set; }

        [DataMember(Name = "TipoValor_dlgv")]
        public byte TipoValor_dlgv { get; set; }

        /// <summary>
        /// Nullable, so null means no amount was set, which is distinct from a stored 0. Code that
        /// sums these values has to decide how to treat null.
        /// </summary>
        [DataMember(Name = "Valor_dlgv")]
        public decimal? Valor_dlgv { get; set; }

        [DataMember(Name = "Descricao_dlgv")]
        public string Descricao_dlgv { get; set; }

        /// <summary>
        /// Only Id_dlgv is hashed and compared, so two rows with the same key but different values
        /// are treated as equal.
        /// </summary>
        public override int GetHashCode() => HashCode.Start.Hash(Id_dlgv);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroGeradaValor);
        /// <summary>
        /// An instance of any other IDistribuicaoLucroGeradaValor implementation counts as equal
        /// when its Id_dlgv matches.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaValor other)
        {
            if (other == null)
                return false;

            return Id_dlgv == other.Id_dlgv;
        }
    }
}
