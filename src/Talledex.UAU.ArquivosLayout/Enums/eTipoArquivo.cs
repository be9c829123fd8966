/*
 * File formats a configuration can use; each Valor repeats the number as text for SistemaHelper
 * lookups.
 */
using Talledex.UAU.ArquivosLayout.Helpers;

namespace Talledex.UAU.ArquivosLayout.Enums
{
    public enum eTipoArquivo
    {
        [EnumValueAttribute("0", "TXT")]
        TXT = 0,

        [EnumValueAttribute("1", "XLSX")]
        XLSX = 1,

        [EnumValueAttribute("2", "XLS")]
        XLS = 2,

        [EnumValueAttribute("3", "JSON")]
        JSON = 3
    }
}
