/*
 * Static helpers for build-mode detection, URL string shaping, mapping enum members to the strings
 * in their EnumValueAttribute, and turning an ADO Recordset into a DataTable. The enum helpers go
 * through Values.GetAttribute and read Valor or Descricao. The string-based lookups rebuild a
 * lowercased key map on every call, so matching ignores case.
 */
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using System;
using UAUADODB;

namespace Talledex.UAU.DocumentosDigitais.Helpers
{
    public static class SistemaHelpers
    {
        /// <summary>
        /// Treats the assembly as release when it has no DebuggableAttribute or when that attribute
        /// lacks the Default debugging flag.
        /// </summary>
        public static bool IsRelease()
        {
            object[] attributes = Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(DebuggableAttribute), true);
            if (attributes == null || attributes.Length == 0)
                return true;

            var d = attributes[0] as DebuggableAttribute;
            if ((d.DebuggingFlags & DebuggableAttribute.DebuggingModes.Default) == 0)
                return true;

            return false;
        }
        /// <summary>
        /// Decides by whether JIT tracking is enabled on the first DebuggableAttribute.
        /// </summary>
        public static bool IsDebug()
        {
            object[] attributes = Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(DebuggableAttribute), true);
            if (attributes == null || attributes.Length == 0)
                return true;

            var d = attributes[0] as DebuggableAttribute;
            if (d.IsJITTrackingEnabled)
                return true;

            return false;
        }

        public static string UriCombine(this string value, string append)
        {
            var x = value.Split('/').ToList();
            x.AddRange(append.Split('/'));
            return String.Join("/", x.Where(m => !String.IsNullOrEmpty(m)).ToArray()).Replace(":/", "://");
        }

        public static string PathFormatUriRestSharp(this string value)
        {
            var uri = new Uri(value);
            return uri.AbsoluteUri.Substring(uri.Scheme.Length + Uri.SchemeDelimiter.Length);
        }

        /// <summary> Retorna a descrição da formatação de status definida no Enum
        ///
        /// </summary>
        public static string GetDescricaoStatus<TEnum>(this TEnum status)
        where TEnum : struct
        {
            EnumValueAttribute attribute = Values.GetAttribute<EnumValueAttribute>(status as Enum);

            if (attribute == null)
                return String.Empty;

            return attribute.Descricao;
        }

        /// <summary> Retorna o valor da formatação de status definida no Enum
        ///
        /// </summary>
        public static string GetValorStatus<TEnum>(this TEnum status)
        where TEnum : struct
        {
            EnumValueAttribute attribute = Values.GetAttribute<EnumValueAttribute>(status as Enum);

            if (attribute == null)
                return String.Empty;

            return attribute.Valor;
        }

        /// <summary>
        /// Retorna o valor da formatacao de status definida no Enum
        /// </summary>
        public static int GetValorStatusString<TEnum>(this string status)
        where TEnum : struct
        {
            // Maps only the first value (Valor) of each attribute, not the rest of Valores. Two
            // members with the same lowercased Valor make Add throw ArgumentException. Members
            // without the attribute are not mapped, and an unknown status returns -1.
            var myDic = new System.Collections.Generic.Dictionary<string,int>();

            foreach (var value in Enum.GetValues(typeof(TEnum)).Cast<TEnum>().ToArray())
            {
                var atributo = Values.GetAttribute<EnumValueAttribute>(value as Enum);
                if (atributo != null)
                {
                    // Convert.ToInt32 throws OverflowException for members whose value does not
                    // fit in an int.
                    var valor = Convert.ToInt32(value);
                    myDic.Add(atributo.Valor.ToLower(), valor);
                }
            }

            if (myDic.ContainsKey(status.ToLower()))
                return myDic[status.ToLower()];
            else
                return -1;
        }

        /// <summary>
        /// Retorna a descrição da formatacao de status definida no Enum
        /// </summary>
        public static string GetDescricaoStatusString<TEnum>(this string status)
        where TEnum : struct
        {
            // Builds the same lowercased map as GetValorStatusString, but maps to Descricao, and
            // an unknown status returns an empty string.
            var myDic = new System.Collections.Generic.Dictionary<string, string>();

            foreach (var value in Enum.GetValues(typeof(TEnum)).Cast<TEnum>().ToArray())
            {
                var atributo = Values.GetAttribute<EnumValueAttribute>(value as Enum);
                if (atributo != null)
                {
                    myDic.Add(atributo.Valor.ToLower(), atributo.Descricao);
                }
            }

            if (myDic.ContainsKey(status.ToLower()))
                return myDic[status.ToLower()];
            else
                return string.Empty;
        }

        /// <summary>
        /// OleDbDataAdapter.Fill copies the Recordset's rows into a table named "MyTable", the only
        /// table in the new DataSet, which is returned.
        /// </summary>
        public static System.Data.DataTable RetornaDataTable(Recordset rs)
        {
            var adapter = new System.Data.OleDb.OleDbDataAdapter();
            var ds = new System.Data.DataSet();
            adapter.Fill(ds, rs, "MyTable");
            return ds.Tables[0];
        }
    }
}
