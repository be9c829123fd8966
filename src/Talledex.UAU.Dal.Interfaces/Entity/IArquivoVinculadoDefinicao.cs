/*
 * Tagged with Table("ArquivoVinculadoDefinicao"), with [Key] on Num_avd. SeparadorArquivo_adv is a
 * char, so it holds exactly one character and reads as '\0' when unset.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ArquivoVinculadoDefinicao")]
    public interface IArquivoVinculadoDefinicao : IDataBase
    {
        [Key]
        int Num_avd { get; set; }
        string ConstGeral_avd { get; set; }
        string Consulta_avd { get; set; }
        bool RemoverEspacoPasta_avd { get; set; }
        bool RemoverEspacoArquivo_avd { get; set; }
        char SeparadorArquivo_adv { get; set; }
        string ColunasBd_avd { get; set; }
    }
}
