/*
 * Carries the Table attribute naming MapaConfigEmpreendimento and extends IDataBase, holding two
 * long numbers and a Descr_mpprj description.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    [Table("MapaConfigEmpreendimento")]
    public interface IMapaProjetoRegistroEmpreendimentoDto : IDataBase {

        long Num_mce { get; set; }
        string Descr_mpprj { get; set; }
        long Num_mpprj { get; set; }
    }
}
