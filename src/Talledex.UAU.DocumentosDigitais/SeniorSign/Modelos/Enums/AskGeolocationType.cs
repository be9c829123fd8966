using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_ASKGEOLOCATIONTYPE (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_ASKGEOLOCATIONTYPE. Campo: TYPE
	/// 0 = REQUIRED_LOCATION
	/// 1 = ASK_LOCATION
	/// 2 = DONT_ASK_LOCATION
	/// 
	/// </summary>
	public enum AskGeolocationType
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("REQUIRED_LOCATION", "0 - Obrigatório")]
		REQUIRED_LOCATION = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("ASK_LOCATION", "1 - Perguntar")]
		ASK_LOCATION = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("DONT_ASK_LOCATION", "2 - Não Perguntar")]
		DONT_ASK_LOCATION = 2,
	}
}
