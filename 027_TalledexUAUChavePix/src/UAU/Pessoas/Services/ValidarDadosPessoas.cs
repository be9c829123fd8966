using System.Linq;

namespace UAU.Pessoas.Services
{
    /// <summary>
    /// Validação dos documentos de uma pessoa: dígitos verificadores de CPF e CNPJ. Os caracteres
    /// de máscara (".", "-", "/") são ignorados.
    /// </summary>
    public class ValidarDadosPessoas
    {
        /// <summary>
        /// Verdadeiro quando o CPF tem 11 dígitos, não é uma repetição de um só dígito e os dois
        /// dígitos verificadores conferem.
        /// </summary>
        public bool ValidarCpf(string cpf)
        {
            var digitos = SomenteDigitos(cpf);
            if (digitos == null || digitos.Length != 11 || digitos.Distinct().Count() == 1)
                return false;

            return DigitoVerificador(digitos, 9, new[] { 10, 9, 8, 7, 6, 5, 4, 3, 2 }) == digitos[9]
                && DigitoVerificador(digitos, 10, new[] { 11, 10, 9, 8, 7, 6, 5, 4, 3, 2 }) == digitos[10];
        }

        /// <summary>
        /// Verdadeiro quando o CNPJ tem 14 dígitos, não é uma repetição de um só dígito e os dois
        /// dígitos verificadores conferem.
        /// </summary>
        public bool ValidarCnpj(string cnpj)
        {
            var digitos = SomenteDigitos(cnpj);
            if (digitos == null || digitos.Length != 14 || digitos.Distinct().Count() == 1)
                return false;

            return DigitoVerificador(digitos, 12, new[] { 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2 }) == digitos[12]
                && DigitoVerificador(digitos, 13, new[] { 6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2 }) == digitos[13];
        }

        private static int[] SomenteDigitos(string documento)
        {
            if (string.IsNullOrWhiteSpace(documento))
                return null;

            var limpo = documento.Trim().Replace(".", "").Replace("-", "").Replace("/", "");
            if (!limpo.All(char.IsDigit))
                return null;

            return limpo.Select(c => c - '0').ToArray();
        }

        private static int DigitoVerificador(int[] digitos, int quantidade, int[] pesos)
        {
            int soma = 0;
            for (int i = 0; i < quantidade; i++)
                soma += digitos[i] * pesos[i];

            int resto = soma % 11;
            return resto < 2 ? 0 : 11 - resto;
        }
    }
}
