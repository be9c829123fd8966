/*
 * Maps table MapaConfigEmpreendimentoParcelas with no key-marked property;
 * IMapaConfigEmpreendimentoTipoParcela maps the same table with keys.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("MapaConfigEmpreendimentoParcelas")]
    public interface IMapaConfigEmpreendimentoParcelas : IDataBase
    {
        long NumConfigEmpreendimento_mcep { get; set; }
        string TipoPar_mcep { get; set; }
    }
}
