using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_DIGITALCERTIFICATIONTYPE (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_DIGITALCERTIFICATIONTYPE. Campo: TYPE
	/// 0 = DISABLED
	/// 1 = OPTIONAL
	/// 2 = MANDATORY
	/// 
	/// </summary>
	public enum DigitalCertificationType
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("DISABLED", "0 - Desativado")]
		DISABLED = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("OPTIONAL", "1 - Opcional")]
		OPTIONAL = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("MANDATORY", "2 - Obrigatório")]
		MANDATORY = 2,
	}
}
