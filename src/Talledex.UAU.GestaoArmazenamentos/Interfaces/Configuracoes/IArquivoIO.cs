/*
 * Entry type of the listing results, marked by TipoArquivoIO, with a Parente string and visibility
 * and permission flags.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public interface IArquivoIO
	{
		string CaminhoCompleto { get; set; }

		string Nome { get; set; }

		string Parente { get; set; }

		bool Existe { get; set; }

		TipoArquivoIO Tipo { get; set; }

		bool UsuarioPermissaoAcesso { get; set; }

		bool ItemVisivel { get; set; }
	}
}
