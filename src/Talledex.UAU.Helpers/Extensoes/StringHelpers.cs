using System;
using System.Text.RegularExpressions;


namespace Talledex.UAU.Helpers.Extensoes
{
	public static class StringHelpers
	{

		#region Métodos com extensões

		/// <summary>
		/// Obtém um campo do tipo char que represente sua int32 0 como sendo vazio, mas como char é vazio, mas não é possível inserir isso por código, ai em algumas ocasiões isso pode ser importante.
		/// </summary>
		public static char CharEmpty {
			get {
				return '\0';
			}
		}

		#endregion

		#region Métodos genéricos

		/// <summary>
		/// Converte um value em String removendo Nulo, espaços em branco, retornando string.Empty para os casos.
		/// </summary>
		/// <param name="value">Valor a ser convertido para string.</param>
		/// <returns>Retorna a string convertida.</returns>
		public static string ToStringValid(this object value) {
			// Whitespace-only values also become empty; in every other case the text comes back
			// unchanged, without trimming.
			if (value == null || value == DBNull.Value || String.IsNullOrEmpty(value.ToString()) || String.IsNullOrWhiteSpace(value.ToString())) {
				return String.Empty;
			} else {
				return value.ToString();
			}
		}

		/// <summary>
		/// Remove os caracteres não numéricos do valor, retornando o resultado como string.
		/// </summary>
		public static string ToStringNumbers(this object value, bool allowDecimalSeparator = false) {

			string valueString = ToStringValid(value);
			string regexPattern = String.Empty;

			if (allowDecimalSeparator) {
				// This pattern matches any single character that is neither a digit nor the separator,
				// so with ',' the text "R$ 1,50" becomes "1,50".
				// The separator is escaped for regex use.
				regexPattern = String.Format(@"[^\d{0}]", Regex.Escape(NumberHelpers.DecimalSeparator.ToString()));
			} else {
				regexPattern = @"[^\d]";
			}

			return string.Join(string.Empty, Regex.Split(valueString, regexPattern));
		}

		/// <summary>
		/// Substitui o final de um texto, com o tamanho informado, por um novo valor.
		/// <para Nome="value">Texto onde será feita a substituição.</para>
		/// <para Nome="length">Tamanho do complemento a ser substituido, do texto: value.</para>
		/// <para Nome="newValue">Valor a ser inserido no complemento do texto: value.</para>
		/// </summary>
		/// <param name="value"></param>
		/// <param name="length"></param>
		/// <param name="newValue"></param>
		public static string EndsWithReplace(this string value, int length, string newValue = "") {
			if (String.IsNullOrEmpty(value) || String.IsNullOrWhiteSpace(value)) {
				return value;
			} else {
				// A length greater than value.Length throws ArgumentOutOfRangeException.
				return value.Substring(0, (value.Length - length)) + newValue;
			}
		}



		/// <summary>
		/// Método para retornar no SQL a data com calculo para o primeiro dia do mês.
		/// </summary>
		/// <param name="value">Expressão SQL para data.</param>
		/// <param name="dataComHora">Passar "TRUE" caso seja necessário ter o cálculo de hora também, passar "false" para não ter o cálculo de hora.</param>
		public static string RetornaSQLparaPrimeiroDiaMes(this string value, bool dataComHora = false) {
			// DAY(x)-1 days back gives the 1st: for the 17th, 16 days are subtracted. When
			// dataComHora is true the time of day is kept.
			if (dataComHora)
				return " DATEADD(DAY, -(DAY(" + value + ")-1), " + value + ")";
			return " CAST(DATEADD(DAY, -(DAY(" + value + ")-1), CAST(" + value + " As DATE)) As DATETIME)";
		}

		/// <summary>
		/// Método para retornar no SQL a data com calculo para o ultimo dia do mês.
		/// </summary>
		/// <param name="value">Expressão SQL para data.</param>
		/// <param name="dataComHora">Passar "TRUE" caso seja necessário ter o cálculo de hora também, passar "false" para não ter o cálculo de hora.</param>
		public static string RetornaSQLparaUltimoDiaMes(this string value, bool dataComHora = false) {
			// One month ahead, minus that date's day number, gives the last day of the original
			// month: from 15/01, 15/02 minus 15 days is 31/01.
			if (dataComHora)
				return " DATEADD(DAY, -DAY(DATEADD(M, 1, " + value + ")), DATEADD(M, 1, " + value + "))";
			return " CAST(DATEADD(DAY, -DAY(DATEADD(M, 1, " + value + ")), DATEADD(M, 1, CAST(" + value + " As DATE))) AS DATETIME)";
		}

		/// <summary>
		/// Método de extensão de para Caixa Alta, isolar o poder de escolha das características internacionais do Invariant.
		/// </summary>
		public static string CustomToUpper(this string input) {
			if (String.IsNullOrEmpty(input) || String.IsNullOrWhiteSpace(input)) {
				return input;
			}
			string strRetorno = String.Empty;
			foreach (Char c in input) {
				// Only ASCII a–z are converted, so accented letters such as 'é' stay as they are
				// and the result does not depend on the culture.
				if ((Char.IsLetter(c)) && (c >= 97) && (c <= 122)) {//Verificar se for letra minúscula.
					strRetorno = strRetorno + Char.ToUpper(c).ToString();
				} else {//Caso contrário, manter o valor atual.
					strRetorno = strRetorno + c.ToString();
				}
			}
			return strRetorno;
		}

		/// <summary>
		/// Método de extensão de para Caixa baixa, isolar o poder de escolha das características internacionais do Invariant.
		/// </summary>
		public static string CustomToLower(this string input) {
			if (String.IsNullOrEmpty(input) || String.IsNullOrWhiteSpace(input)) {
				return input;
			}
			string strRetorno = String.Empty;
			foreach (Char c in input) {
				// Only ASCII A–Z are converted; accented capitals are kept.
				if ((Char.IsLetter(c)) && (c >= 65) && (c <= 90)) {//Verificar se for letra maiúscula.
					strRetorno = strRetorno + Char.ToLower(c).ToString();
				} else {//Caso contrário, manter o valor atual.
					strRetorno = strRetorno + c.ToString();
				}

			}
			return strRetorno;
		}

		/// <summary>
		/// Formata a string que contenha um CPF para o formato XXX.XXX.XXX-XX (Ex: 000.000.000-00).
		/// </summary>
		/// <param name="cpf">String do CPF não formatada</param>
		public static string FormatarCPF(this string cpf) {
			if (cpf != null && cpf.Length == 11)
				return Convert.ToUInt64(cpf).ToString(@"000\.000\.000\-00");
			return cpf;
		}

		/// <summary>
		/// Formata uma string que contenha um CNPJ para o formato XX.XXX.XXX/XXXX-XX (Ex: 00.000.000/0000-00)
		/// </summary>
		/// <param name="cnpj">String do CNPJ não formatada</param>
		/// <returns></returns>
		public static string FormatarCNPJ(this string cnpj) {
			// Verifica se o CNPJ foi informado
			if (string.IsNullOrWhiteSpace(cnpj)) {
				return cnpj;
			}

			// Remove usuais pontuações existentes em uma string sem máscara
			cnpj = cnpj.Replace(".", "").Replace("/", "").Replace("-", "").Trim();

			// Verifica se o tamanho da string é igual a 14
			if (cnpj.Length != 14) {
				// Inputs of any other length come back stripped of punctuation but with no mask,
				// so the output is not always the original text.
				return cnpj;
			}

			// Aplica uma máscara no CNPJ
			return cnpj.Substring(0, 2) + "." + cnpj.Substring(2, 3) + "." + cnpj.Substring(5, 3) + "/" + cnpj.Substring(8, 4) + "-" + cnpj.Substring(12, 2);
		}

		/// <summary>
		/// Método de extensão para remover os caracteres utilizados na máscara do CNPJ -> Ex: 00.000.000/0000-00 
		/// </summary>
		public static string RetirarMascaraCnpjAlfanumerico(this string cnpj) {
			if (string.IsNullOrWhiteSpace(cnpj))
				return string.Empty;
			// Keeps letters as well as digits, so alphanumeric CNPJs survive.
			return Regex.Replace(cnpj, @"[^A-Za-z0-9]", string.Empty);
		}
		#endregion
	}
}
