/*
 * Tagged with Table("ArquivoVinculado"), with [Key] on the int Num_arq. Empresa_arq is short,
 * Origem_arq is a byte, Compactado_arq is a bool, and NumArc_arq is an int, like the [Key] Num_arc
 * of IArquivoCategoria.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ArquivoVinculado")]
    public interface IArquivoVinculado : IDataBase
    {
        [Key]
        int Num_arq { get; set; }
        string Identificador_arq { get; set; }
        short Empresa_arq { get; set; }
        string Caminho_arq { get; set; }
        string UsrCad_arq { get; set; }
        DateTime DataCad_arq { get; set; }
        byte Origem_arq { get; set; }
        int NumArc_arq { get; set; }
        bool Compactado_arq { get; set; }
    }
}
