using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Link between an HCM person link (NumPvh_pvhd) and an HCM department; it has no table or key
    /// attribute and no hash override.
    /// </summary>
    public class PessoasVinculoHCMDep : IPessoasVinculoHCMDep
    {
        public int Num_pvhd { get; set; }
        public int NumPvh_pvhd { get; set; }
        public int CodPes_pvhd { get; set; }
        public int CodDepHCM_pvhd { get; set; }
        
        /// <summary>
        /// Retorna um valor que indica se o objeto atual é igual a outro objeto do mesmo tipo.
        /// </summary>
        /// <param name="other">Um objeto a ser comparado com este objeto.</param>
        /// <returns>true se o objeto atual for igual ao parâmetro <paramref name="other" />; caso contrário, false.</returns>
        public bool Equals(IPessoasVinculoHCMDep other)
        {
            if (((object)other) == null) return false;
            // Compares fields directly, so unlike the hash-based entities a collision cannot give
            // a false match, but GetHashCode is not overridden to match this.
            return this.Num_pvhd == other.Num_pvhd &&
                   this.NumPvh_pvhd == other.NumPvh_pvhd &&
                   this.CodPes_pvhd == other.CodPes_pvhd &&
                   this.CodDepHCM_pvhd == other.CodDepHCM_pvhd;
        }
    }
}
