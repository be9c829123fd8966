using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;

namespace Talledex.UAU.Helpers.Extensoes {
    public static class TypesHelpers {
        /// <summary>
        /// Obtém o valor padrão de um tipo.
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static object GetDefaultValue(this Type type) {
            // Validate parameters.
            if (type == null || !type.IsValueType || type.ContainsGenericParameters) {
                return null;
            }

            // We know the that type is a value type.  
            if (type.IsPrimitive || !type.IsNotPublic) {
                return Activator.CreateInstance(type);
            } else {
                return null;
            }
        }

        /// <summary>
        /// Converte um valor para o tipo informado.
        /// </summary>
        /// <param name="value"></param>
        /// <param name="type"></param>
        /// <returns></returns>
        public static object ConvertTypeValue(this object value, Type type) {
            Type tipoSubjacente = Nullable.GetUnderlyingType(type);

            if (tipoSubjacente != null) {
                // Se o valor é nulo e o tipo é anulável, retorna direto nulo sem método inferior.
                if (value == null || value == DBNull.Value) {
                    return null;
                }
                // Nullable targets are converted to their underlying type, for example int? to
                // int.
                type = tipoSubjacente;
            }

            // Se o tipo for diferente de anulável, então o processo irá converter o objeto nulo no tipo atual.
            if (value == null || value == DBNull.Value) {
                return GetDefaultValue(type);
            }

            try {
                // Conversion is tried in the current culture first and then in the invariant
                // culture; "1.5" can therefore be read differently depending on the machine.
                return Convert.ChangeType(value, type);
            } catch {
                try {
                    return Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
                } catch {
                    if (type.IsEnum) {
                        try {
                            // Enum.Parse is case-sensitive here and accepts names or numeric text.
                            return Enum.Parse(type, value.ToString());
                        } catch {
                            throw new Exception(string.Format("O valor [{0}] não é equivalente a uma conversão implicita para o enumerador.", value));
                        }
                    }
                    throw new Exception(string.Format("Não foi possível fazer uma conversão para o valor {0}, do tipo {1}.", value, type.Name));
                }
            }
        }

        /// <typeparam name="TEnum">Tipo do Enum que deseja-se atribuir.</typeparam>
        public static TEnum GetEnumFromValue<TEnum>(this object value) where TEnum : struct {

            if (value == null) {
                return default(TEnum);
            }

            TEnum[] values = Enum.GetValues(typeof(TEnum)).Cast<TEnum>().ToArray();
            TEnum result;

            int resultado;

            // Verificar se o valor pode ser convertido para um número inteiro.
            if (int.TryParse(value.ToString(), out resultado)) {
                result = values
                    .Where(x => Convert.ToInt32(x) == resultado)
                    .FirstOrDefault();

                return result;
            }

            // Caso o valor não seja um número inteiro, tenta converter para o enum
            Enum.TryParse(value.ToString(), out result);

            return result;
        }

        public static PropertyInfo[] GetTypeAndInterfaceProperties(this Type type, BindingFlags flags) {

            // Interface properties are not inherited through GetProperties, so inherited
            // interfaces are added by hand; duplicates are not removed.
            if (type.IsInterface) {
                return (new[] { type })
                    .Concat(type.GetInterfaces())
                    .SelectMany(i => i.GetProperties(flags))
                    .ToArray();
            }

            return type.GetProperties(flags);

        }

        /// <summary>
        /// Obtém os atributos do tipo informado.
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="type"></param>
        /// <returns></returns>
        public static T[] GetCustomAttributes<T>(this Type type) where T : System.Attribute {
            // Inherited attributes are not included (inherit: false).
            var attr = type.GetCustomAttributes(typeof(T), false);
            List<T> Attributos = new List<T>();
            if (attr != null && attr.Length > 0) {
                Attributos = attr.Cast<T>().ToList();
            }
            return Attributos.ToArray();
        }


        /// <summary>
        /// Testa se o tipo enviado por parametro é uma lista/array (Não pode ser null)
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        public static bool IsTypeIlist(this Type value) {
            if (value == null) {
                return false;
            }
            // Only the generic IList<T> counts; non-generic collections such as ArrayList return
            // false, while arrays return true.
            return value.GetInterfaces().Any(t => t.IsGenericType && t.GetGenericTypeDefinition() == typeof(IList<>));
        }
    }
}
