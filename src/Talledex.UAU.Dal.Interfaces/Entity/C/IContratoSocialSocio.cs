/*
 * Declares the columns of the ContratoSocialSocio table, each property suffixed _css. No member
 * carries a Key attribute, so the interface names no key of its own.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity.C
{
    [TableAttribute("ContratoSocialSocio")]
    public interface IContratoSocialSocio
    {
        int CodPes_css { get; set; }
        decimal PorcCota_css { get; set; }
        decimal ValCota_css { get; set; }
        short Empresa_css { get; set; }
        /// <summary>
        /// This value is nullable, unlike PorcCota_css and ValCota_css, so a row can leave it
        /// empty.
        /// </summary>
        decimal? PorcCotaVotante_css { get; set; }
        int? CodPesRepLegal_css { get; set; }
        string QualificacaoPesSped_css { get; set; }
        string ObraInsumo_css { get; set; }
        string ItemProcesso_css { get; set; }
        string InsumoPlanejado_css { get; set; }
        int? Produto_css { get; set; }
        int? Contrato_css { get; set; }
        string Item_css { get; set; }
        string Comp_css { get; set; }
    }
}
