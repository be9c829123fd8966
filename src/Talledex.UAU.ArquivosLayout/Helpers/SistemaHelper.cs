using Talledex.UAU.Helpers.Extensoes;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;

namespace Talledex.UAU.ArquivosLayout.Helpers
{
    /// <summary>
    /// Enum helpers that read EnumValueAttribute; members without the attribute are ignored or
    /// yield empty results.
    /// </summary>
    public static class SistemaHelper
    {
        /// <summary>
        /// Retorna a descrição de um determinado enum, utilizando um enum com tipo generico, lendo o atributo de descrição de cada enum.
        /// </summary>
        public static string GetDescricaoStatus<TEnum>(TEnum status) where TEnum : struct
        {
            // Only the first EnumValueAttribute found is read.
            var att = (status as Enum).GetAttribute<EnumValueAttribute>();

            if (att == null)
                return string.Empty;
            else
                return att.Descricao;
        }

        /// <summary>
        /// Retorna o valor de um enum, utilizando um enum com tipo generico, lendo o atributo do valor.
        /// </summary>
        public static string GetValorStatus<TEnum>(TEnum status) where TEnum : struct
        {
            var att = (status as Enum).GetAttribute<EnumValueAttribute>();

            if (att == null)
                return string.Empty;
            else
                return att.Valor;
        }

        /// <summary>
        /// Converter string para código do enum 
        /// </summary>
        public static int GetValorStatusString<TEnum>(string status) where TEnum : struct
        {
            // Keys are lower-cased, so lookup ignores case: "Txt" and "TXT" both map to
            // eTipoArquivo.TXT, giving 0.
            var listTemp = new Dictionary<string, int>();
            foreach (TEnum item in Enum.GetValues(typeof(TEnum)).Cast<TEnum>().ToArray())
            {
                var att = (item as Enum).GetAttribute<EnumValueAttribute>();
                if (att != null)
                {
                    int value = Convert.ToInt32(item);
                    // Two members sharing a Valor differing only by case make Add throw.
                    listTemp.Add(att.Valor.ToLower(), value);
                }
            }

            // A null status throws here; an unknown one returns -1.
            if (listTemp.ContainsKey(status.ToLower()))
            {
                return listTemp[status.ToLower()];
            }

            return -1;
        }

        /// <summary>
        /// Retorna a descrição de um determinado enum, utilizando um enum com tipo generico, lendo o atributo de descrição de cada enum.
        /// </summary>
        public static string GetDescricaoStatusString<TEnum>(string status) where TEnum : struct
        {
            // Same case-insensitive map as above, but to the description, so "0" gives "TXT" for
            // eTipoArquivo.
            var listTemp = new Dictionary<string, string>();
            foreach (TEnum item in Enum.GetValues(typeof(TEnum)).Cast<TEnum>().ToArray())
            {
                var att = (item as Enum).GetAttribute<EnumValueAttribute>();
                if (att != null)
                {
                    listTemp.Add(att.Valor.ToLower(), att.Descricao);
                }
            }

            if (listTemp.ContainsKey(status.ToLower()))
            {
                return listTemp[status.ToLower()];
            }

            return string.Empty;
        }

        /// <summary>
        /// Retorna os itens em uma lista de key value para construção de combobox por exemplo, necessita estar presente o atributo em cada tipo referenciado
        /// </summary>
        public static IEnumerable<KeyValuePair<string, string>> GetEnumValorEDescricao<TEnum>() where TEnum : struct
        {
            // Lazily evaluated; members without the attribute are dropped, so the list can be
            // shorter than the enum.
            return Enum.GetValues(typeof(TEnum)).Cast<TEnum>().Cast<TEnum>()
                            .Select(item => new { item, att = (item as Enum).GetAttribute<EnumValueAttribute>() })
                            .Where(c => c.att != null)
                            .Select(c => new KeyValuePair<string, string>(c.att.Valor, c.att.Descricao));
        }

        /// <summary>
        /// Retorna o atributo do Enum atraves do seu valor
        /// </summary>
        public static TEnum GetEnumByValue<TEnum>(string value)
        {
            // Comparison here is case-sensitive, unlike GetValorStatusString.
            foreach (TEnum item in Enum.GetValues(typeof(TEnum)).Cast<TEnum>().ToArray())
            {
                var att = (item as Enum).GetAttribute<EnumValueAttribute>();

                if (att != null && att.Valor == value)
                {
                    return item;
                }
            }

            // With no match this returns the enum's zero member, which for eTipoEstrutura is
            // indistinguishable from a real GestaoDebFinanc match.
            return default(TEnum);
        }
    }
}
