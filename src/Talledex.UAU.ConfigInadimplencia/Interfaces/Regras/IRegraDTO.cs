/*
 * Describes one registered rule line: its code and description, a De and Ate pair, and the
 * reference code and description.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras
{
    public interface IRegraDTO
    {
        int Codigo_Regra { get; set; }
        string Descricao_Regra { get; set; }
        /// <summary>
        /// De and Ate are strings, so any range test has to parse them first, or else it compares
        /// them as text.
        /// </summary>
        string De { get; set; }
        string Ate { get; set; }
        int Codigo_Referencia { get; set; }
        string Descricao_Referencia { get; set; }
    }
}
