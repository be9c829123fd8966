/*
 * Structure types a layout configuration can target; a single member is defined.
 */
using Talledex.UAU.ArquivosLayout.Helpers;

namespace Talledex.UAU.ArquivosLayout.Enums
{
    public enum eTipoEstrutura
    {
        [EnumValueAttribute("0", "Gestão de débitos de financiamento")]
        GestaoDebFinanc = 0
    }
}
