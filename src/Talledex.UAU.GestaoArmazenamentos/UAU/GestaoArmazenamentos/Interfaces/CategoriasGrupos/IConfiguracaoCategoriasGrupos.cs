/*
 * Contract for category groups and categories. Factories create new IArquivoCategoriaGrupos and
 * IArquivoCategoria objects, and queries fetch them by int codes. Saves return nothing, while
 * deletions report their outcome through IResultValue<bool>.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;

namespace UAU.GestaoArmazenamentos.Interfaces.CategoriasGrupos
{
	public interface IConfiguracaoCategoriasGrupos
	{
		IArquivoCategoriaGrupos CriarNovaCategoriaGrupo();

		IArquivoCategoria CriarNovaCategoria();

		IArquivoCategoriaGrupos[] ConsultarGruposCategoria();

		IArquivoCategoria[] ConsultarCategoriaDoGrupo(int codigo);

		IArquivoCategoria[] ConsultarVinculosDoGrupo(int codigo);

		/// <summary>
		/// Takes several codes at once, unlike the per-group queries, which take one.
		/// </summary>
		IArquivoCategoria[] ConsultarCategorias(int[] codigos);

		void GravarArquivoCategoriaGrupos(IArquivoCategoriaGrupos grupo);

		void GravarArquivoCategoria(IArquivoCategoria categoria);

		IResultValue<bool> ExcluirArquivoCategoriaGrupos(int codigo);

		IResultValue<bool> ExcluirArquivoCategoria(int codigo);
	}
}
