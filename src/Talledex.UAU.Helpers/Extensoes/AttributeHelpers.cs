using System;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Helpers.Extensoes
{
    /// <summary>
    /// Extensão para uso de abstração de DataAnnotation
    /// </summary>
    public static class AttributeHelpers
    {
        /// <summary>
        /// Método para retornar o atributo de uma propriedade.
        /// </summary>
        /// <typeparam name="T">Informar o tipo do atributo.</typeparam>
        /// <param name="value">Informar a propriedade de uma classe para retornar a multiplicidade.</param>
        /// <returns>Retornar a data annotation.</returns>
        public static T GetAttribute<T>(this PropertyInfo value) where T : Attribute
        {
            // GetCustomAttribute throws AmbiguousMatchException when the property carries more
            // than one T.
            var attribute = value.GetCustomAttribute(typeof(T));

            if (attribute == null)
                return null;

            if (typeof(T).IsAssignableFrom(attribute.GetType()))
                return (T)(object)attribute;

            return null;
        }

        /// <summary>
        /// Método para retornar o atributo de um valor.
        /// </summary>
        /// <typeparam name="T">Informar o tipo do atributo.</typeparam>
        /// <param name="value">Informar o valor enum que será validado.</param>
        /// <returns>Retornar a data annotation.</returns>
        public static T GetAttribute<T>(this object value) where T : Attribute
        {
            // Looks up a member by the ToString text, which only finds a member for enum values
            // and similarly named members. A flags combination such as "A, B" finds nothing and
            // returns null.
            MemberInfo[] memInfo = value.GetType().GetMember(value.ToString());

            if (memInfo.Length == 0)
                return null;

            // With several T attributes present, only the first is returned.
            object[] attributes = memInfo[0].GetCustomAttributes(typeof(T), false);

            if (attributes.Length == 0)
                return null;

            return (T)attributes[0];
        }

        /// <summary>
        /// Método para retornar o atributo de um tipo.
        /// </summary>
        /// <typeparam name="T">Informar o tipo do atributo.</typeparam>
        /// <param name="value">Informar uma classe para retornar o atributo.</param>
        /// <returns>Retornar a data annotation.</returns>
        public static T GetAttribute<T>(this Type value) where T : Attribute
        {
            // Inherited attributes are ignored because inherit is false.
            var result = value.GetCustomAttributes(typeof(T), false).ToArray();

            if (result == null || result.Length == 0)
                return null;

            return (T)result[0];
        }

        /// <summary>
        /// Método para retornar o atributo de um tipo enumerado.
        /// </summary>
        /// <typeparam name="T">Informar o tipo do atributo.</typeparam>
        /// <param name="value">Informar o valor do tipo enumerado.</param>
        /// <returns>Retornar a data annotation.</returns>
        public static T GetAttribute<T>(this Enum value) where T : Attribute
        {
            // A value not defined in the enum, for example (MyEnum)99, whose ToString is "99",
            // finds no member and returns null.
            var memInfo = value.GetType().GetMember(value.ToString());
            if (memInfo.Length == 0)
                return null;
            var attributes = memInfo[0].GetCustomAttributes(typeof(T), false);
            if (attributes.Length == 0)
                return null;
            return (T)attributes[0];
        }
    }
}
