/*
 * Repository for linked-file rows: queries by identifier or path return ArquivoVinculadoInfo
 * arrays, and writes take the IDTOArquivoVinculado contract.
 */
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.GestaoArmazenamentos.Repositorios
{
	public interface IArquivoVinculadoRepository
	{
		/// <summary>
		/// empresa_arq is optional here and defaults to 0, but ConsultarArquivosPorCaminho requires
		/// it.
		/// </summary>
		ArquivoVinculadoInfo[] ConsultarArquivosPorChave(string identificador_arq, int empresa_arq = 0);

		ArquivoVinculadoInfo[] ConsultarArquivosPorCaminho(string caminho_arq, int empresa_arq);

		bool GravarVinculoArquivo(IDTOArquivoVinculado arquivo);

		bool ExcluirVinculo(IDTOArquivoVinculado arquivo);
	}
}
