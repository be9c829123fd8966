/*
 * Settings type required for TConfig in
 * IGerenciamentoArquivosAnexos.ConsultarConfiguracaoUsoAnexo. It holds separate key arrays for
 * pasta and arquivo names, a string dictionary, usage and trimming flags and a separator char.
 */
using System.Collections.Generic;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOConfiguracaoSelecionarArquivos
	{
		string[] ChaveNomePasta { get; set; }

		string[] ChaveNomeArquivo { get; set; }

		Dictionary<string, string> DadosChave_acv { get; set; }

		bool ArquivoNomeUsoVazio { get; set; }

		bool ArquivoPastaUsoVazio { get; set; }

		bool ExisteConsulta { get; set; }

		bool LimparEspacosNome { get; set; }

		bool LimparEspacosPasta { get; set; }

		char SeparadorNomes { get; set; }
	}
}
