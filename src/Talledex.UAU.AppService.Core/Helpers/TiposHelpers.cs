namespace Talledex.UAU.AppService.Core.Helpers
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Linq;
    using System.Reflection;

    /// <summary>
    /// Classe para auxiliar leitura de models em objetos dinamicos.
    /// </summary>
    public static class TiposHelpers
    {
        #region Métodos

        /// <summary>
        /// Retorna o tipo de dado da lista.
        /// </summary>
        /// <param name="lista">Objeto que será chamado o getType para retorno do tipo.</param>
        /// <returns>Tipo de dado que contem na Lista.</returns>
        public static Type GetItemListType(this IList lista)
        {
            if (lista == null)
            {
                return null;
            }

            // Returns T of the first IList<T> interface found; for example, List<int> gives int. A
            // non-generic list such as ArrayList gives null.
            foreach (Type type in lista.GetType().GetInterfaces())
            {
                if (type.IsGenericType && type.GetGenericTypeDefinition() == typeof(IList<>))
                {
                    Type[] types = type.GetGenericArguments();
                    if (types.Length != 1)
                    {
                        return null;
                    }

                    return types[0];
                }
            }

            return null;
        }

        /// <summary>
        /// Cria instancia de <paramref name="type"/> em uma lista.
        /// </summary>
        /// <param name="type">Tipo que será criado na lista.</param>
        /// <returns>Tipo <see cref="IList"/> de objetos <paramref name="type"/>.</returns>
        public static IList CreateInstanceList(this Type type)
        {
            // Example: typeof(string) gives an empty List<string> returned as IList.
            return (IList)Activator.CreateInstance(typeof(System.Collections.Generic.List<>).MakeGenericType(type));
        }

        /// <summary>
        /// Verifica se o tipo é um IList.
        /// </summary>
        /// <param name="value">Tipo de dado.</param>
        /// <returns>True se for IList False caso não seja.</returns>
        public static Boolean IsTypeIlist(this Type value)
        {
            if (value == null)
            {
                return false;
            }

            // Only the interfaces the type implements are checked. Passing typeof(IList<int>)
            // itself therefore returns false.
            foreach (Type it in value.GetInterfaces())
            {
                if (it.IsGenericType && it.GetGenericTypeDefinition() == typeof(IList<>))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Converte valor do tipo <see cref="Nullable"/> para convert de acordo com o tipo do objeto.
        /// </summary>
        /// <param name="value">Valor a ser convertido</param>
        /// <param name="type">Tipo de objeto a ser gerado no retorno</param>
        /// <returns>Objeto convertido de acordo com o tipo informado</returns>
        public static Object ChangeTypeValue(Object value, Type type)
        {
            // For a Nullable<T>, null passes through and any other value is converted to T, so "5"
            // with int? gives 5. For a non-nullable target, the value goes straight to
            // Convert.ChangeType.
            Type subType = Nullable.GetUnderlyingType(type);
            if (subType != null)
            {
                if (value == null)
                {
                    return null;
                }
                else
                {
                    type = subType;
                }
            }

            return Convert.ChangeType(value, type);
        }

        /// <summary>
        /// Busca propiedade do tipo definido.
        /// </summary>
        /// <param name="type">Tipo de dado.</param>
        /// <param name="nameProperty">Nome propiedade</param>
        /// <returns>Retorna propiedade do tipo find ou null caso não seja localizado.</returns>
        public static PropertyInfo GetPropriedade(this Type type, string nameProperty)
        {
            // Primitive types return null at once. Names are compared ignoring case, and the first
            // match wins.
            if (type.IsPrimitive)
            {
                return null;
            }

            foreach (var property in type.GetProperties())
            {
                if (property.Name.ToLower() == nameProperty.ToLower())
                {
                    return property;
                }
            }

            return null;
        }

        /// <summary>
        /// Converte um valor em um enun
        /// </summary>
        /// <typeparam name="TEnum">Enun a ser convertido</typeparam>
        /// <param name="value">Valor a ser buscado do objeto enum </param>
        /// <returns>Retorna object enum</returns>
        public static TEnum GetEnumFromValue<TEnum>(object value) where TEnum : struct
        {
            int resultado;

            // null gives default(TEnum), which is value 0 even when no member has that value.
            if (value == null)
            {
                return default(TEnum);
            }

            TEnum[] values = ((TEnum[])Enum.GetValues(typeof(TEnum))).Cast<TEnum>().ToArray();
            TEnum values2;
            // Numeric text is matched by numeric value, so "2" gives the member whose value is 2.
            // An unknown number gives default(TEnum).
            if (int.TryParse(value.ToString(), out resultado))
            {
                values2 = values.Where(x => Convert.ToInt32(x) == resultado).FirstOrDefault();

                return values2;
            }

            // Otherwise the text is matched by member name, case-sensitively. If nothing matches,
            // the result stays default(TEnum).
            Enum.TryParse(value.ToString(), out values2);

            return values2;
        }

        #endregion
    }
}
