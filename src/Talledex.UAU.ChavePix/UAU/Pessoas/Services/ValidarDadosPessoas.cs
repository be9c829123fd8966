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
        /// Verdadeiro quando o CNPJ tem 14 caracteres, não é uma repetição de um só caractere e os
        /// dois dígitos verificadores conferem. O CNPJ alfanumérico tem letras (A a Z) nas 12
        /// primeiras posições; cada caractere vale seu código menos o do "0" (A vale 17).
        /// </summary>
        public bool ValidarCnpj(string cnpj)
        {
            var digitos = SomenteDigitos(cnpj, true);
            if (digitos == null || digitos.Length != 14 || digitos.Distinct().Count() == 1)
                return false;

            return DigitoVerificador(digitos, 12, new[] { 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2 }) == digitos[12]
                && DigitoVerificador(digitos, 13, new[] { 6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2 }) == digitos[13];
        }

        private static int[] SomenteDigitos(string documento, bool aceitaLetras = false)
        {
            if (string.IsNullOrWhiteSpace(documento))
                return null;

            var limpo = documento.Trim().Replace(".", "").Replace("-", "").Replace("/", "").ToUpperInvariant();
            if (!limpo.All(c => char.IsDigit(c) || (aceitaLetras && c >= 'A' && c <= 'Z')))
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
