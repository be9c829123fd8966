/*
 * A single void installment calculation over a named table, two dates and filters.
 */
namespace Talledex.UAU.RegistroRecebiveis.Interfaces
{
	using System;

	public interface ICalculoParcelaExecutor
	{
		void CalularParcela(string nomeTabela, DateTime dataVisao, DateTime dataCalculo, string parametro, string filtro, bool valorPresente);
	}
}
