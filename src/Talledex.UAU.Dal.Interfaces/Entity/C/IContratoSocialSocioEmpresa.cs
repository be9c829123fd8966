/*
 * Declares the columns of the ContratoSocialSocioEmpresa table, each property suffixed _csse. It
 * pairs two short company fields, Empresa_csse and EmpresaSocia_csse, where the _css table uses an
 * int person code instead.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity.C
{
    [TableAttribute("ContratoSocialSocioEmpresa")]
    public interface IContratoSocialSocioEmpresa
    {
        short Empresa_csse { get; set; }
        short EmpresaSocia_csse { get; set; }
        decimal PorcCota_csse { get; set; }
        decimal ValCota_csse { get; set; }
        short VinculoSocietario_csse { get; set; }
        string Cap_csse { get; set; }
        decimal? PorcCotaVotante_csse { get; set; }
        /// <summary>
        /// This is a nullable short, while VinculoSocietario_csse above is a required short, so
        /// code that reads rows must handle a missing value here.
        /// </summary>
        short? TipoRelacionamentoSocietario_csse { get; set; }
        string Obra_csse { get; set; }
        int? CodPesRepLegal_csse { get; set; }
        string QualificacaoPesSped_csse { get; set; }
        string ObraInsumo_csse { get; set; }
        string ItemProcesso_csse { get; set; }
        string InsumoPlanejado_csse { get; set; }
        int? Produto_csse { get; set; }
        int? Contrato_csse { get; set; }
        string Item_csse { get; set; }
        string Comp_csse { get; set; }
    }
}
