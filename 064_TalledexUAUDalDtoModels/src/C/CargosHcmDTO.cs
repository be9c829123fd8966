using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models.C
{
    /// <summary>
    /// Job position row. Equality is the hash of its three string codes, and a collision counts as
    /// equal.
    /// </summary>
    public class CargosHcmDTO : IEquatable<ICargosHCM>, ICargosHCM
    {
        public string estCar_hcm { get; set; }
        public string codCar_hcm { get; set; }
        public string titRed_hcm { get; set; }

        /// <summary>
        /// Object.Equals is not overridden here, so this only applies through the interface or
        /// IEquatable. A null other returns false.
        /// </summary>
        public bool Equals(ICargosHCM other)
        {
            if (other is null)
            {
                return false;
            }
            return this.GetHashCode() == other.GetHashCode();
        }
        public override int GetHashCode()
            => HashCode.Start.Hash(estCar_hcm).Hash(codCar_hcm).Hash(titRed_hcm);
            
    }
}
