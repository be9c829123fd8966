/*
 * Extends IArquivoVinculadoConfig with one extra string, Nome_acg, and also inherits IDataBase.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDTOArquivoVinculadoConfigGrpDesc : IArquivoVinculadoConfig, IDataBase
    {
        string Nome_acg { get; set; }
    }
}
