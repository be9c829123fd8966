/*
 * Contract for one field mapping between a system field and a file column.
 */
using Newtonsoft.Json;

namespace Talledex.UAU.ArquivosLayout.Interfaces
{
    public interface ICamposGestaoDebFinancDTO
    {
        string CampoUau { get; set; }
        string CampoArquivo { get; set; }
        string Posicao { get; set; }
        string Controle { get; set; }

        /// <summary>
        /// Error carries JsonIgnore, unlike the other four properties.
        /// </summary>
        [JsonIgnore]
        string Error { get; set; }
    }
}
