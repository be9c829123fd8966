/*
 * Holds a job position row identified by three string codes, with value equality and a hash built
 * from the same three codes so the two stay consistent.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models.C
{
    /// <summary>
    /// Job position row. Equality compares its three string codes.
    /// </summary>
    public class CargosHcmDTO : IEquatable<ICargosHCM>, ICargosHCM
    {
        public string estCar_hcm { get; set; }
        public string codCar_hcm { get; set; }
        public string titRed_hcm { get; set; }

        /// <summary>
        /// The == operator compares strings by ordinal value, so two null codes count as equal and
        /// codes differing only in letter case do not.
        /// </summary>
        public bool Equals(ICargosHCM other)
        {
            if (other is null)
            {
                return false;
            }
            return estCar_hcm == other.estCar_hcm
                && codCar_hcm == other.codCar_hcm
                && titRed_hcm == other.titRed_hcm;
        }
        /// <summary>
        /// Chains the codes in the order Equals checks them, so rows that Equals accepts get the
        /// same hash.
        /// </summary>
        public override int GetHashCode()
            => HashCode.Start.Hash(estCar_hcm).Hash(codCar_hcm).Hash(titRed_hcm);
            
    }
}
