/*
 * Turns an enum value into its display text.
 */
using System;
using System.Reflection;
using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    public static class EnumHelper
    {
        public static string ObterNomeEnum<T>(T valorEnum) where T : Enum
        {
            // Finds the enum field named by the value and returns its EnumValueAttribute
            // Descricao; without the attribute, it returns the member name itself.
            return typeof(T).GetField(valorEnum.ToString())
                .GetCustomAttribute<EnumValueAttribute>()?.Descricao ?? valorEnum.ToString();
        }
    }
}
