using System;

namespace Talledex.UAU.Helpers.Extensoes
{
    public static class EnumHelpers
    {

        /// <summary>
        /// Converte um determinado valor na enum informado.
        /// </summary>
        /// <typeparam name="T">Tipo da enum que será transformada.</typeparam>
        /// <param name="value">Valor que será utilizado para transformar em uma enum.</param>
        /// <returns>Retorna a enum informada</returns>
        public static T EnumConvert<T>(this object value) where T : struct
        {
            // Enum inputs are first reduced to their integer value, so converting between enum
            // types maps by number, not by name.
            if (typeof(Enum).IsAssignableFrom(value.GetType()))
                value = Convert.ToInt32(value);

            int valorAux = -1;
            // Numeric text maps by value even when no member has it, so "99" gives an undefined
            // enum. Any other text is parsed by name, case-sensitively, and throws
            // ArgumentException if unknown.
            if (Int32.TryParse(value.ToString(), out valorAux))
            {
                return (T)Enum.ToObject(typeof(T), valorAux);
            }
            else
            {
                return (T)Enum.Parse(typeof(T), value.ToString());
            }
        }
    }
}
