/*
 * Maps one row of the DistribuicaoLucroComposicao table for the project's Dapper attributes and
 * DataContract serialization, with Id_dlc as its only Key column. The byte columns TipoValor_dlc
 * and Composicao_dlc always hold a value. TipoComposicao_dlc, Iddl_dlc, EmpresaBanco_dlc and
 * Banco_dlc are nullable and may be null.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroComposicao")]
    [DataContract]
    public class DistribuicaoLucroComposicao : IEquatable<IDistribuicaoLucroComposicao>, IDistribuicaoLucroComposicao
    {
        [Talledex.UAU.Dal.Dapper.Attributes.Key]
        [DataMember(Name = "Id_dlc")]
        public int Id_dlc { get; set; }

        [DataMember(Name = "Iddl_dlc")]
        public int? Iddl_dlc { get; set; }

        [DataMember(Name = "TipoValor_dlc")]
        public byte TipoValor_dlc { get; set; }

        [DataMember(Name = "Composicao_dlc")]
        public byte Composicao_dlc { get; set; }

        [DataMember(Name = "TipoComposicao_dlc")]
        public byte? TipoComposicao_dlc { get; set; }

        [DataMember(Name = "Descricao_dlc")]
        public string Descricao_dlc { get; set; }

        [DataMember(Name = "EmpresaBanco_dlc")]
        public Int16? EmpresaBanco_dlc { get; set; }

        [DataMember(Name = "Banco_dlc")]
        public Int16? Banco_dlc { get; set; }

        [DataMember(Name = "Conta_dlc")]
        public string Conta_dlc { get; set; }

        public override int GetHashCode() => HashCode.Start.Hash(Id_dlc);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroComposicao);
        /// <summary>
        /// Compares through the interface, so an instance of another IDistribuicaoLucroComposicao
        /// implementation with the same Id_dlc counts as equal. For example, Id_dlc 7 with
        /// Descricao_dlc "A" equals Id_dlc 7 with Descricao_dlc "B".
        /// </summary>
        public bool Equals(IDistribuicaoLucroComposicao other)
        {
            if (other == null)
                return false;

            return Id_dlc == other.Id_dlc;
        }
    }
}
