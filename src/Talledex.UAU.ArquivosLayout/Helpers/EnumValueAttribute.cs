/*
 * Attribute giving enum members a text value, optional alternative values and a description, read
 * by SistemaHelper to translate between members and display text.
 */
using System;

namespace Talledex.UAU.ArquivosLayout.Helpers
{
    public class EnumValueAttribute : Attribute
    {
        /// <summary>
        /// Leaves Valores and Descricao null.
        /// </summary>
        public EnumValueAttribute()
        {
            Valor = string.Empty;
        }

        public EnumValueAttribute(string valor, string descricao = "")
        {
            Valor = valor;
            Valores = new string[] { valor };
            Descricao = descricao;
        }

        public EnumValueAttribute(string[] valores, string descricao = "")
        {
            Valores = valores;
            // Valor is the first element; an empty array throws here.
            Valor = valores[0];
            Descricao = descricao;
        }

        public string[] Valores { get; set; }
        public string Valor { get; set; }
        public string Descricao { get; set; }
    }
}
