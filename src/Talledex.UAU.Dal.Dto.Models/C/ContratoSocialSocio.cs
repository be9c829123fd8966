/*
 * Plain property bag for one person's quota in a company: person code, quota percentage and value,
 * an optional voting share and legal representative, and several optional link codes; it holds no
 * logic.
 */
using Talledex.UAU.Dal.Interfaces.Entity.C;

namespace Talledex.UAU.Dal.Dto.Models.C
{
    public class ContratoSocialSocio : IContratoSocialSocio
    {
        public int CodPes_css { get; set; }
        public decimal PorcCota_css { get; set; }
        public decimal ValCota_css { get; set; }
        public short Empresa_css { get; set; }
        /// <summary>
        /// Nullable, so a missing voting percentage stays null and is distinct from an explicit 0.
        /// </summary>
        public decimal? PorcCotaVotante_css { get; set; }
        public int? CodPesRepLegal_css { get; set; }
        public string QualificacaoPesSped_css { get; set; }
        public string ObraInsumo_css { get; set; }
        public string ItemProcesso_css { get; set; }
        public string InsumoPlanejado_css { get; set; }
        public int? Produto_css { get; set; }
        public int? Contrato_css { get; set; }
        public string Item_css { get; set; }
        public string Comp_css { get; set; }
    }
}
