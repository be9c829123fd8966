/*
 * Maps the MapaConfigEmpreendimentoParcelas table as a pair of key properties and nothing else: a
 * long configuration number and a string type code. Equality and hashing use exactly those two
 * values, so an instance behaves as a composite key.
 */
namespace Talledex.UAU.Dal.Entity.Models
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using System;

    [Table("MapaConfigEmpreendimentoParcelas")]
    public class MapaConfigEmpreendimentoParcelas : IEquatable<IMapaConfigEmpreendimentoParcelas>, IMapaConfigEmpreendimentoParcelas
    {
		/// <summary>
		/// Both properties carry Key and together form the composite key. The table has no other
		/// mapped columns.
		/// </summary>
		[Key]
		 public long NumConfigEmpreendimento_mcep { get; set; }

		[Key]
		 public string TipoPar_mcep { get; set; }

        #region Equals e HashCode
        public override bool Equals(object obj) => Equals(obj as IMapaConfigEmpreendimentoParcelas);

        /// <summary>
        /// Equal when the configuration number and installment type both match. Null is never
        /// equal.
        /// </summary>
        public bool Equals(IMapaConfigEmpreendimentoParcelas other)
        {
            // TipoPar_mcep compares ordinally and case-sensitively, so "A" and "a" are different
            // types. Two null strings match.
            if (other is null)
                return false;
            else
                return NumConfigEmpreendimento_mcep == other.NumConfigEmpreendimento_mcep
                    && TipoPar_mcep == other.TipoPar_mcep;
        }

        public override int GetHashCode()
        {
            // Hashes the two key parts in declaration order, matching what Equals compares.
            HashCode hashCode = HashCode.Start;

            hashCode = hashCode.Hash<long>(NumConfigEmpreendimento_mcep);
            hashCode = hashCode.Hash<string>(TipoPar_mcep);

            return hashCode;
        }
        #endregion
    }
}
