/*
 * Read-only settings snapshot returned by
 * IGerenciamentoArquivosAnexos.ObterConfiguracoesUsoAnexos. Most of its members repeat names from
 * IConfiguracoesBase and IConfiguracoesLocal, but without setters.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public interface IDTOConfiguracaoUsoBaseAnexos
	{
		int IdIntegracao { get; }

		string LocalRedeSalvarAnexos { get; }

		string LocalRedeArquivosTemporarios { get; }

		bool UsaCategoriaUpload { get; }

		bool OcultarCaminhoAnexos { get; }

		int TamanhoMaximoUpload { get; }

		bool UsaCompactarArquivos { get; }

		bool AbrirArquivosNaOrigem { get; }
	}
}
