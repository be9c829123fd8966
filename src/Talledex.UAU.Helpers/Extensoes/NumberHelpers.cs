using System;

namespace Talledex.UAU.Helpers.Extensoes {
    public static class NumberHelpers {

        #region Metodos com extensões

        /// <summary>
        /// Obtém o separador decimal da cultura atual do usuário.
        /// </summary>
        public static string DecimalSeparator {
            get {
                return System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator;
            }
        }

        #endregion

        #region Métodos genéricos

        /// <summary>
        /// Faz uma comparação de todos os caracteres existentes em um parâmetro em GENERICO, e exibir o valor retornando como numero dentro do tipo escolhido.
        /// </summary>
        public static T StringClearToNumber<T>(this object value, int defaultValue = 0) {
            String valueCleared = ((Object)value).ToStringNumbers(true);
            if (String.IsNullOrEmpty(valueCleared)) {
                // An empty result falls back to defaultValue, which is converted to T; for example
                // T = decimal gives 0m.
                return (T)Convert.ChangeType(defaultValue, typeof(T));
            }

            return (T)Convert.ChangeType(valueCleared, typeof(T));
        }

        /// <summary>
        /// Arredonda um número varrio decimais.
        /// </summary>
        /// <param name="valor">Valor a ser arredondado.</param>
        /// <param name="qtdeDecimais">Quantidade de decimas que o arredondamento tem que considerar.</param>
        /// <returns>Retorna o valor do numero com seu arredondamento.</returns>
        public static double ArredN(double valor, int qtdeDecimais) {
            //calcula potencias de dez -> 10, 100, 1000, 10000,...
            double potencia = Math.Pow(10, qtdeDecimais);
            //multiplica pela potência, agrega 0.5, obtém a parte inteira do resultado com Floor
            //e depois divide pela potência e retorna
            return Math.Floor(valor * potencia + 0.5) / potencia;
        }

        /// <summary>
        /// A null input throws ArgumentNullException from Regex.Replace.
        /// </summary>
        public static string ApenasNumeros(string input) {
            return System.Text.RegularExpressions.Regex.Replace(input, "[^0-9]", "");
        }
        #endregion

    }
}
