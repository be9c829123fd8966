/*
 * Chooses between NomeArquivos and NomePastas; NomeArquivos is 0, the default value.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public enum TipoConfigGrid
	{
		NomeArquivos,
		NomePastas
	}
}
