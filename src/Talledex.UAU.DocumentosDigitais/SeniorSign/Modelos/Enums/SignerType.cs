using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_SIGNERTYPE (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_SIGNERTYPE. Campo: TYPE
	/// 0 = MANDATORY
	/// 1 = RECEIVE_COPY
	/// 2 = RECEIVE_COPY_BEFORE_SIGN
	/// 3 = PIONEER
	/// 
	/// </summary>
	public enum SignerType
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("MANDATORY", "0 - Obrigatório")]
		MANDATORY = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("RECEIVE_COPY", "1 - Receber Cópia")]
		RECEIVE_COPY = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("RECEIVE_COPY_BEFORE_SIGN", "2 - Receber em cópia - Antes de Assinar")]
		RECEIVE_COPY_BEFORE_SIGN = 2,
		/// <summary>
		/// Item 3
		/// </summary>
		[EnumValue("PIONEER", "3 - Assinatura Pioneira")]
		PIONEER = 3,
	}
}
