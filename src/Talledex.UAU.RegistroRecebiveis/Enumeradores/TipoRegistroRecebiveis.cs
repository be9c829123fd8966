namespace Talledex.UAU.RegistroRecebiveis.Enumeradores
{
	/// <summary>
	/// Kind of operation, without the outcome; it combines with an entity to give the event codes
	/// in IdentificadorRegistroRecebiveis.
	/// </summary>
	public enum TipoRegistroRecebiveis
	{
		Criacao = 1,
		Atualizacao = 2,
		Inativacao = 3,
		FechamentoMes = 4,
		CessaoDireito = 5,
		Distrato = 6,
		RecebimentoTotal = 7,
		RecebimentoParcial = 8,
		ParcelasVencidas = 9,
		AlteracaoParametro = 10,
		Renegociacao = 11,

		/// <summary>
		/// No operation given: the default of the transmissions whose caller names none; their
		/// logs carry no kind, and no event code is chosen for them.
		/// </summary>
		Controle = 0,

		/// <summary>A first sending, which is a creation.</summary>
		Envio = Criacao
	}
}
