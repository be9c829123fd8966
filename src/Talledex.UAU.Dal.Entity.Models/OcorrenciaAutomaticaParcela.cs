/*
 * Represents one OcorrenciaAutomaticaParcela row identified by the pair NumOca_oap and
 * TipoPar_oap, both marked [ExplicitKey]. These are its only properties, so Equals and GetHashCode
 * compare and hash exactly that composite key.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("OcorrenciaAutomaticaParcela")]
    [DataContract]
    public class OcorrenciaAutomaticaParcela : IEquatable<IOcorrenciaAutomaticaParcela>,
                                               IOcorrenciaAutomaticaParcela,
                                               IDataBase
	{
        [ExplicitKey]
        [DataMember(Name = "NumOca_oap")]
        public int NumOca_oap { get; set; }

        /// <summary>
        /// TipoPar_oap is compared with ==, so keys that differ only in letter case are different,
        /// and a null value matches only another null.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "TipoPar_oap")]
        public string TipoPar_oap { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IOcorrenciaAutomaticaParcela);
        }

        public bool Equals(IOcorrenciaAutomaticaParcela other)
        {
            if (other is null)
                return false;

            return NumOca_oap == other.NumOca_oap
                && TipoPar_oap == other.TipoPar_oap;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(NumOca_oap)
                .Hash(TipoPar_oap);
        }
    }
}
