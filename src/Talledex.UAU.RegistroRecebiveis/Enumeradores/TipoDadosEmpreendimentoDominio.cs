/*
 * Keys the divergence map sent to TransmitirDadosCercUpdate, numbered one to five.
 */
namespace Talledex.UAU.RegistroRecebiveis.Enumeradores
{
	public enum TipoDadosEmpreendimentoDominio
	{
		DadosGerais = 1,
		DomicilioBancario = 2,
		QuadraTorre = 3,
		Unidade = 4,
		Contrato = 5,
	}
}
