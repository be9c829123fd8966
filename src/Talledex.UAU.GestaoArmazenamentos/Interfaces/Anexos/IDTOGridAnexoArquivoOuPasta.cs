/*
 * One grid item: Index, TabelaColuna and ColunaTabela are read-only, while the descriptive, value
 * and Utilizado members are settable.
 */
using System;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOGridAnexoArquivoOuPasta
	{
		int Index { get; }

		string TabelaColuna { get; }

		string ColunaTabela { get; }

		string ColunaDescricao { get; set; }

		string ColunaBD { get; set; }

		string ValorPre { get; set; }

		string Valor { get; set; }

		string ValorPos { get; set; }

		bool Utilizado { get; set; }
	}
}
