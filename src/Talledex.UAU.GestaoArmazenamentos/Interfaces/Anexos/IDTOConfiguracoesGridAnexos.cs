/*
 * Read-only result of the IConfiguracoesGridAnexos Montar methods: two text forms, the separator
 * and the items grouped as in those methods' parameters.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IDTOConfiguracoesGridAnexos
	{
		string TextoPadraoBd { get; }

		string TextoDescricaoUsuario { get; }

		char Separador { get; }

		IDTOGridAnexoArquivoOuPasta[] ParametrosChaveVinculo { get; }

		/// <summary>
		/// A single item, matching itemCategoria in the Montar methods, while the other three
		/// groups are arrays.
		/// </summary>
		IDTOGridAnexoArquivoOuPasta ParametrosCategoria { get; }

		IDTOGridAnexoArquivoOuPasta[] ParametrosPersonalizados { get; }

		IDTOGridAnexoArquivoOuPasta[] ParametrosConsulta { get; }
	}
}
