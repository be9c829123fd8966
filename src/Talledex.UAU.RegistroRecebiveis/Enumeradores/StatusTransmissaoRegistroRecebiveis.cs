namespace Talledex.UAU.RegistroRecebiveis.Enumeradores
{
	/// <summary>
	/// Status_rre of a transmitted development, from the registry's operation code: "C" not
	/// started, "F" and "A" awaiting conclusion, "I" finished with success.
	/// </summary>
	public enum StatusTransmissaoRegistroRecebiveis : byte
	{
		OperacaoNaoIniciada = 0,
		OperacaoAguardandoConclusao = 1,
		OperacaoFinalizadaSucesso = 2
	}
}
