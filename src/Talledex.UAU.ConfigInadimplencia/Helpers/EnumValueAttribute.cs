using System;

namespace Talledex.UAU.ConfigInadimplencia.Helpers
{
    /// <summary>
    /// Ties an enum member to its stored code and its display label.
    /// </summary>
    [AttributeUsage(AttributeTargets.Field)]
    public class EnumValueAttribute : Attribute
    {
        public EnumValueAttribute(string valor, string descricao = "")
        {
            Valor = valor;
            Descricao = descricao;
        }

        public string Valor { get; set; }
        public string Descricao { get; set; }
    }
}
