using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_PERMISSIONTYPE (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_PERMISSIONTYPE. Campo: TYPE
	/// 0 = VIEW
	/// 1 = DOWNLOAD
	/// 2 = EDIT
	/// 
	/// </summary>
	public enum PermissionType
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("VIEW", "0 - Visualização")]
		VIEW = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("DOWNLOAD", "1 - Download")]
		DOWNLOAD = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("EDIT", "2 - Edição")]
		EDIT = 2,
	}
}
