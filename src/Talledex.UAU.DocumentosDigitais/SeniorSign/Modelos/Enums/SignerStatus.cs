using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_SIGNERSTATUS (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_SIGNERSTATUS. Campo: STATUS
	/// 0 = FAILED_TO_LOAD
	/// 1 = PENDING
	/// 2 = SIGNED
	/// 3 = DECLINED
	/// 4 = EXPIRED
	/// 
	/// </summary>
	public enum SignerStatus
	{
		/// <summary>
		/// Item 0
		/// </summary>
		[EnumValue("FAILED_TO_LOAD", "0 - Aguardando Assinatura")]
		FAILED_TO_LOAD = 0,
		/// <summary>
		/// Item 1
		/// </summary>
		[EnumValue("PENDING", "1 - Documento Entregue")]
		PENDING = 1,
		/// <summary>
		/// Item 2
		/// </summary>
		[EnumValue("SIGNED", "2 - Documento Assinado")]
		SIGNED = 2,
		/// <summary>
		/// Item 3
		/// </summary>
		[EnumValue("DECLINED", "3 - Documento Recusado")]
		DECLINED = 3,
		/// <summary>
		/// Item 4
		/// </summary>
		[EnumValue("EXPIRED", "4 - Documento Cancelado")]
		EXPIRED = 4,
	}
}
