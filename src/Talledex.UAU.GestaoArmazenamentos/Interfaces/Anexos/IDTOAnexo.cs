/*
 * Carries the key of an attachment as paired Ch and Const strings at three levels, an optional int
 * EmpresaAnexo, an ObraAnexo string and an object-valued dictionary.
 */
using System.Collections.Generic;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOAnexo
	{
		string ChArquivo { get; set; }

		string ChGeral { get; set; }

		string ChOcorrencia { get; set; }

		string ConstArquivo { get; set; }

		string ConstGeral { get; set; }

		string ConstOcorrencia { get; set; }

		int? EmpresaAnexo { get; set; }

		string ObraAnexo { get; set; }

		Dictionary<string, object> DicionarioDados { get; set; }
	}
}
