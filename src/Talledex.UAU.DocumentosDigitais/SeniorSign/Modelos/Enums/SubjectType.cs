using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_SUBJECTTYPE (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_SUBJECTTYPE. Campo: TYPE
	/// 0 = USER
	/// 1 = ROLE
	/// 2 = GROUP
	/// 
	/// </summary>
	public enum SubjectType
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("USER", "0 - Usuário")]
		USER = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("ROLE", "1 - Cargo")]
		ROLE = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("GROUP", "2 - Grupo")]
		GROUP = 2,
	}
}
