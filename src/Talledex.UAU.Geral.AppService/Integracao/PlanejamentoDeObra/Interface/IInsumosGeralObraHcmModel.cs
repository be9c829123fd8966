/*
 * Read-write contract for an item with six string properties and a type taken from EnumTipoInsumo.
 */
using Talledex.UAU.Geral.AppService.Enumeradores;

namespace Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface
{
    public interface IInsumosGeralObraHcmModel
    {
        string Cod_ins { get; set; }
        string Descr_ins { get; set; }
        string CodUn_UnIns { get; set; }
        string unid_ins { get; set; }
        /// <summary>
        /// Nullable, so the type can be absent rather than forced to the enum's default value.
        /// </summary>
        EnumTipoInsumo? Tipo_ins { get; set; }
        string CategMovFin_ins { get; set; }
        string Cap_ins { get; set; }
    }
}
