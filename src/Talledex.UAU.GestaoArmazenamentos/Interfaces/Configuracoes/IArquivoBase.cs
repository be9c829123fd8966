/*
 * Base of IDTOArquivoVinculado, holding settable file data: naming strings, Existe, a long
 * Tamanho, two access flags, PastaRede, raw ConteudoArquivo bytes and a MensagensPendencias array.
 */
namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public interface IArquivoBase
	{
		string CaminhoCompleto { get; set; }

		string Nome { get; set; }

		string Extensao { get; set; }

		bool Existe { get; set; }

		long Tamanho { get; set; }

		bool UsuarioPermissaoAcesso { get; set; }

		bool ArquivoFazerDownload { get; set; }

		string PastaRede { get; set; }

		byte[] ConteudoArquivo { get; set; }

		string[] MensagensPendencias { get; set; }
	}
}
