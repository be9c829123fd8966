/*
 * Describes the same MapaConfigEmpreendimentoParcelas table and the same two columns as the
 * MapaConfigEmpreendimentoParcelas class, but behind its own interface. Both properties are marked
 * ExplicitKey instead of Key. Equality and hashing cover the two key values.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using System;
    using System.Runtime.Serialization;

    [DataContract]
    [Table("MapaConfigEmpreendimentoParcelas")]
    public class MapaConfigEmpreendimentoTipoParcela : IEquatable<IMapaConfigEmpreendimentoTipoParcela>, IMapaConfigEmpreendimentoTipoParcela
    {
		/// <summary>
		/// ExplicitKey, not Key, marks each of the two composite key parts.
		/// </summary>
		[ExplicitKey()]
		 public long NumConfigEmpreendimento_mcep { get; set; }

		[ExplicitKey()]
		 public string TipoPar_mcep { get; set; }

        #region Equals e HashCode
        public override bool Equals(object obj) => Equals(obj as IMapaConfigEmpreendimentoTipoParcela);

        /// <summary>
        /// Equal when both key parts match. Null is never equal.
        /// </summary>
        public bool Equals(IMapaConfigEmpreendimentoTipoParcela other)
        {
            // Requires both the number and the string code to match. The code compares ordinally,
            // and null equals null.
            if (other is null)
                return false;
            else
                return NumConfigEmpreendimento_mcep == other.NumConfigEmpreendimento_mcep
                    && TipoPar_mcep == other.TipoPar_mcep;
        }

        public override int GetHashCode()
        {
            // Both key parts feed the hash, so instances that Equals accepts share a hash code.
            HashCode hashCode = HashCode.Start;

            hashCode = hashCode.Hash<long>(NumConfigEmpreendimento_mcep);
            hashCode = hashCode.Hash<string>(TipoPar_mcep);

            return hashCode;
        }
        #endregion
    }
}
