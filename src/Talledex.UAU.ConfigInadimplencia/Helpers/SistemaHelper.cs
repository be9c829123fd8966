using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Helpers.Extensoes;

namespace Talledex.UAU.ConfigInadimplencia.Helpers
{
    /// <summary>
    /// Enum helpers that read the EnumValueAttribute of each member.
    /// </summary>
    public static class SistemaHelper
    {
        /// <summary>
        /// The label of the given member, or an empty string when it has none.
        /// </summary>
        public static string GetDescricaoStatus(Enum status)
        {
            var att = status.GetAttribute<EnumValueAttribute>();
            return att != null ? att.Descricao : string.Empty;
        }

        /// <summary>
        /// The label of the member whose code equals status, ignoring case, or an empty string.
        /// </summary>
        public static string GetDescricaoStatusString<TEnum>(string status) where TEnum : struct
        {
            foreach (TEnum item in Enum.GetValues(typeof(TEnum)).Cast<TEnum>())
            {
                var att = (item as Enum).GetAttribute<EnumValueAttribute>();
                if (att != null && string.Equals(att.Valor, status, StringComparison.OrdinalIgnoreCase))
                {
                    return att.Descricao;
                }
            }

            return string.Empty;
        }
    }
}
