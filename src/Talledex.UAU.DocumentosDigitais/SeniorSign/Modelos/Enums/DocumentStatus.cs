using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_DOCUMENTSTATUS (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_DOCUMENTSTATUS. Campo: TYPE
	/// 0 = PENDING
	/// 1 = REVIEW
	/// 2 = PUBLISHED
	/// 3 = EXPIRED
	/// 4 = DEPRECATED
	/// 
	/// </summary>
	public enum DocumentStatus
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("PENDING", "0 - Pendente")]
		PENDING = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("REVIEW", "1 - Revisão")]
		REVIEW = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("PUBLISHED", "2 - Publicado")]
		PUBLISHED = 2,
		/// <summary>
		/// Item 3
		/// </summary>
		[EnumValue("EXPIRED", "3 - Expirado")]
		EXPIRED = 3,
		/// <summary>
		/// Item 4
		/// </summary>
		[EnumValue("DEPRECATED", "4 - Descontinuado")]
		DEPRECATED = 4,
	}
}
