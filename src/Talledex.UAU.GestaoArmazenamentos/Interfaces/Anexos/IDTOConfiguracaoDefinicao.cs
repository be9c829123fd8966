/*
 * Bundles an IArquivoVinculadoDefinicao with an IConfiguracaoDefinicaoConsulta, the unit that
 * IConfiguracoesGridAnexos creates, queries and saves.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOConfiguracaoDefinicao
	{
		IArquivoVinculadoDefinicao ConfigGridDefinicao { get; set; }

		IConfiguracaoDefinicaoConsulta DadosConsulta { get; set; }
	}
}
