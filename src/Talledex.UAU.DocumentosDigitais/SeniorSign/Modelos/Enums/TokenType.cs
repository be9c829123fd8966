using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_TOKENTYPE (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_TOKENTYPE. Campo: TYPE
	/// 0 = NOT_USED
	/// 1 = LOGGED_USER
	/// 2 = MANDATORY
	/// 
	/// </summary>
	public enum TokenType
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("NOT_USED", "0 - Não Usa")]
		NOT_USED = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("LOGGED_USER", "1 - Usuário Logado")]
		LOGGED_USER = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("MANDATORY", "2 - Obrigatório")]
		MANDATORY = 2,
	}
}
