/*
 * Tagged with Table("ArquivoVinculadoConfig"), though no member carries a key attribute. It holds
 * the text columns ChavePasta_avc and ChaveArquivo_avc, the int NumAcg_avc and two bool options.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ArquivoVinculadoConfig")]
    public interface IArquivoVinculadoConfig : IDataBase
    {
        int Num_avc { get; set; }
        string ChavePasta_avc { get; set; }
        string ChaveArquivo_avc { get; set; }
        int NumAcg_avc { get; set; }
        string Identificador_avc { get; set; }
        bool OpcaoPasta_avc { get; set; }
        bool OpcaoArquivo_avc { get; set; }
    }
}
