using Talledex.UAU.DocumentosDigitais.Helpers;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums
{
    // IMPORTANTE: Este arquivo foi gerado automaticamente.Não realize alterações diretamente nos enums desse arquivo.Tabela origem: SeniorRM.SeniorRM_HCM_DB SSO_ENVELOPESTATUS (Tabela)
	/// <summary>
	/// Enumeração que representa a tabela SSO_ENVELOPESTATUS. Campo: STATUSCODE
	/// 5 = PENDING
	/// 6 = EXPIRED
	/// 10 = FAILED_TO_LOAD
	/// 11 = FAILED_TO_WRITE_PDF
	/// 12 = WAITING_DOCUMENTS
	/// 13 = COMPLETED
	/// 14 = CANCELED
	/// 
	/// </summary>
	public enum EnvelopeStatus
	{
		/// <summary>
		/// Item 5
		/// </summary>
		[EnumValue("PENDING", "5 - Pendente")]
		PENDING = 5,
		/// <summary>
		/// Item 6
		/// </summary>
		[EnumValue("EXPIRED", "6 - Envelope Expirado")]
		EXPIRED = 6,
		/// <summary>
		/// Item 10
		/// </summary>
		[EnumValue("FAILED_TO_LOAD", "10 - Falha ao enviar documentos")]
		FAILED_TO_LOAD = 10,
		/// <summary>
		/// Item 11
		/// </summary>
		[EnumValue("FAILED_TO_WRITE_PDF", "11 - Falha ao finalizar o envelope e escrever PDF")]
		FAILED_TO_WRITE_PDF = 11,
		/// <summary>
		/// Item 12
		/// </summary>
		[EnumValue("WAITING_DOCUMENTS", "12 - Esperando envio dos documentos")]
		WAITING_DOCUMENTS = 12,
		/// <summary>
		/// Item 13
		/// </summary>
		[EnumValue("COMPLETED", "13 - Envelope completo")]
		COMPLETED = 13,
		/// <summary>
		/// Item 14
		/// </summary>
		[EnumValue("CANCELED", "14 - Envelope cancelado")]
		CANCELED = 14,
	}
}
