/*
 * Shared contract for storage integrations, extended by IConfiguracoesAWSS3 and
 * IConfiguracoesLocal. It combines settings with operations on IDTOArquivoVinculado and
 * IArquivoBase objects. Some settings are read-only, such as IntegracaoNome and OrigemIntegracao.
 * It also lists folders and files as IArquivoIO arrays.
 */
using System;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes
{
	public interface IConfiguracoesBase : IDisposable
	{
		int IntegracaoId { get; set; }

		string IntegracaoNome { get; }

		string IntegracaoDescricao { get; }

		string LocalRedeSalvarAnexos { get; set; }

		string LocalRedeArquivosTemporarios { get; }

		bool ArmazenamentoPadrao { get; set; }

		bool IsAtivo { get; set; }

		int TamanhoMaximoUpload { get; set; }

		byte OrigemIntegracao { get; }

		/// <summary>
		/// Takes an int code, while GravarConfiguracao takes no argument, so the save works only
		/// from the instance's own properties.
		/// </summary>
		bool ConsultarConfiguracao(int codigo);

		void ConfigurarArquivo(IDTOArquivoVinculado arquivo, bool novoArquivo);

		void CarregarArquivo(IDTOArquivoVinculado arquivo);

		/// <summary>
		/// Accepts any IArquivoBase, not only linked files; the out message is assigned on every
		/// normal return.
		/// </summary>
		bool ExcluirArquivo(IArquivoBase arquivo, out string mensagemPendencia);

		bool GravarConfiguracao();

		bool SalvarArquivo(IDTOArquivoVinculado arquivo);

		void PersonalizarArquivoPelaConfiguracao(IDTOArquivoVinculado arquivo, int qtdRegistrosSelecionadosGrid, bool novoVinculo);

		IArquivoIO[] ObterListaPastas(string localPesquisa, bool buscarTodasSubPastas);

		IArquivoIO[] ObterListaArquivos(string localPesquisa, bool buscarTodasSubPastas);
	}
}
