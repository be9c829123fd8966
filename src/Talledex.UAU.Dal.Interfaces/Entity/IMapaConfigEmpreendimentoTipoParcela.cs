/*
 * Maps the same table as IMapaConfigEmpreendimentoParcelas, but marks both columns as keys, so the
 * pair identifies a row.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("MapaConfigEmpreendimentoParcelas")]
    public interface IMapaConfigEmpreendimentoTipoParcela : IDataBase
    {
        [Key]
        long NumConfigEmpreendimento_mcep { get; set; }
        [Key]
        string TipoPar_mcep { get; set; }
    }
}
