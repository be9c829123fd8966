/*
 * Plain property bag for one company holding quotas in another: Empresa_csse and EmpresaSocia_csse
 * are both short company codes, with quota percentage and value, a link type and several optional
 * codes; no logic.
 */
using Talledex.UAU.Dal.Interfaces.Entity.C;

namespace Talledex.UAU.Dal.Dto.Models.C
{
    public class ContratoSocialSocioEmpresa : IContratoSocialSocioEmpresa
    {
        public short Empresa_csse { get; set; }
        public short EmpresaSocia_csse { get; set; }
        public decimal PorcCota_csse { get; set; }
        public decimal ValCota_csse { get; set; }
        public short VinculoSocietario_csse { get; set; }
        public string Cap_csse { get; set; }
        /// <summary>
        /// Nullable, so a missing voting share stays null rather than reading as 0.
        /// </summary>
        public decimal? PorcCotaVotante_csse { get; set; }
        /// <summary>
        /// Nullable, unlike VinculoSocietario_csse, so this value may be absent while that one
        /// always holds a number.
        /// </summary>
        public short? TipoRelacionamentoSocietario_csse { get; set; }
        public string Obra_csse { get; set; }
        public int? CodPesRepLegal_csse { get; set; }
        public string QualificacaoPesSped_csse { get; set; }
        public string ObraInsumo_csse { get; set; }
        public string ItemProcesso_csse { get; set; }
        public string InsumoPlanejado_csse { get; set; }
        public int? Produto_csse { get; set; }
        public int? Contrato_csse { get; set; }
        public string Item_csse { get; set; }
        public string Comp_csse { get; set; }
    }
}
