/*
 * Numbers the outcome of each registry operation on each kind of record, in pairs from 1. Every
 * odd value is a success, and the value just above it is the failure of the same operation; for
 * example, ContratoDistratoSucesso 55 pairs with ContratoDistratoFalha 56. Blocks follow without
 * gaps from bank domicile through project, tower or block, unit, the borrower groups and contract
 * to installments.
 */
namespace Talledex.UAU.RegistroRecebiveis.Enumeradores
{
	public enum IdentificadorRegistroRecebiveis
	{
		/// <summary>
		/// Values appear to be stored with logged events, so existing numbers should not be
		/// renumbered or reused.
		/// </summary>
		/// <summary>No event code: the transmissions start with it and keep it when the kind of
		/// operation has none.</summary>
		Nenhum = 0,

		/// <summary>
		/// Bank domicile uses 1 to 6, with a success and failure pair for each of creation, update
		/// and inactivation.
		/// </summary>
		DomicilioCriacaoSucesso = 1,
		DomicilioCriacaoFalha = 2,
		DomicilioAtualizacaoSucesso = 3,
		DomicilioAtualizacaoFalha = 4,
		DomicilioInativacaoSucesso = 5,
		DomicilioInativacaoFalha = 6,
		/// <summary>
		/// Projects take 7 to 14; this is the only block with a month-close pair, 13 and 14.
		/// </summary>
		EmpreendimentoCriacaoSucesso = 7,
		EmpreendimentoCriacaoFalha = 8,
		EmpreendimentoAtualizacaoSucesso = 9,
		EmpreendimentoAtualizacaoFalha = 10,
		EmpreendimentoInativacaoSucesso = 11,
		EmpreendimentoInativacaoFalha = 12,
		EmpreendimentoFechamentoMesSucesso = 13,
		EmpreendimentoFechamentoMesFalha = 14,
		QuadraTorreCriacaoSucesso = 15,
		QuadraTorreCriacaoFalha = 16,
		QuadraTorreAtualizacaoSucesso = 17,
		QuadraTorreAtualizacaoFalha = 18,
		QuadraTorreInativacaoSucesso = 19,
		QuadraTorreInativacaoFalha = 20,
		UnidadeCriaçãoSucesso = 21,
		UnidadeCriacaoFalha = 22,
		UnidadeAtualizacaoSucesso = 23,
		UnidadeAtualizacaoFalha = 24,
		UnidadeInativacaoSucesso = 25, 
		UnidadeInativacaoFalha = 26,
		/// <summary>
		/// Borrower codes run from 27 to 44 in three blocks of six: personal data, contact data,
		/// and the link to a contract.
		/// </summary>
		MutuarioDadosPessoaisCriacaoSucesso = 27,
		MutuarioDadosPessoaisCriacaoFalha = 28,
		MutuarioDadosPessoaisAtualizacaoSucesso = 29,
		MutuarioDadosPessoaisAtualizacaoFalha = 30,
		MutuarioDadosPessoaisInativacaoSucesso = 31,
		MutuarioDadosPessoaisInativacaoFalha = 32,
		MutuarioDadosContatoCriacaoSucesso = 33,
		MutuarioDadosContatoCriacaoFalha = 34,
		MutuarioDadosContatoAtualizacaoSucesso = 35,
		MutuarioDadosContatoAtualizacaoFalha = 36,
		MutuarioDadosContatoInativacaoSucesso = 37,
		MutuarioDadosContatoInativacaoFalha = 38,
		MutuarioVinculoCriacaoSucesso = 39,
		MutuarioVinculoCriacaoFalha = 40,
		MutuarioViculoAtualizacaoSucesso = 41,
		MutuarioVinculoAtualizacaoFalha = 42,
		MutuarioVinculoInativacaoSucesso = 43,
		MutuarioVinculoInativacaoFalha = 44,
		ContratoCriacaoSucesso = 45,
		ContratoCriacaoFalha = 46,
		ContratoAtualizacaoSucesso = 47,
		ContratoAtualizacaoFalha = 48,
		ContratoInativacaoSucesso = 49,
		ContratoInativacaoFalha = 50,
		/// <summary>
		/// Besides the three common operations, contracts add renegotiation, rights assignment and
		/// cancellation pairs, so this block spans 45 to 56.
		/// </summary>
		ContratoRenegociacaoSucesso = 51,
		ContratoRenegociacaoFalha = 52,
		ContratoCessaodireitoSucesso = 53,
		ContratoCessaodireitoFalha = 54,
		ContratoDistratoSucesso = 55,
		ContratoDistratoFalha = 56,
		/// <summary>
		/// Installments span 57 to 70 in seven pairs, and 70 is the highest value declared.
		/// </summary>
		ParcelasCriacaoSucesso = 57,
		ParcelasCriacaoFalha = 58,
		ParcelasAtualizacaoSucesso = 59,
		ParcelasAtualizacaoFalha = 60,
		ParcelasInativacaoSucesso = 61,
		ParcelasInativacaoFalha = 62,
		ParcelasRecebimentoTotalSucesso = 63,
		ParcelasRecebimentoTotalFalha = 64,
		ParcelasRecebimentoParcialSucesso = 65,
		ParcelasRecebimentoParcialFalha = 66,
		ParcelasParcelasVencidasSucesso = 67,
		ParcelasParcelasVencidasFalha = 68,
		ParcelasAlteracaoParametroSucesso = 69,
		ParcelasAlteracaoParametroFalha = 70,
	}
}
