/*
 * Contract for linked-file work over storage integrations. It lists IDTOIntegracaoArmazenamento
 * records in three variants and resolves a typed IConfiguracoesBase by name. It builds
 * IDTOArquivoVinculado objects from an IDTOAnexo key or a path, then loads, saves or deletes them
 * with IResultValue<bool> results. Generic methods let the caller choose the concrete DTO types,
 * each constrained to a class implementing the matching interface. It extends IDisposable, so the
 * owner of an implementation must dispose it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IGerenciamentoArquivosAnexos : IDisposable
	{
		IDTOIntegracaoArmazenamento[] ObterTodasIntegracoesArmazenamentoBasico();

		IDTOIntegracaoArmazenamento[] ObterTodasIntegracoesArmazenamento();

		IDTOIntegracaoArmazenamento[] ObterTodasIntegracoesArmazenamentoAtivas();

		IDTOConfiguracaoUsoBaseAnexos ObterConfiguracoesUsoAnexos();

		IResultValue<bool> ValidarUsoContextoArquivosAnexos();

		T[] MontarArquivosVinculadoPorChave<T>(IDTOAnexo chaveAnexo) where T : class, IDTOArquivoVinculado;

		T[] MontarArquivosVinculadoPorCaminho<T>(IDTOAnexo chaveAnexo, string strCaminho_arq) where T : class, IDTOArquivoVinculado;

		I ObterConfiguracaoIntegracoesArmazenamento<I>(string nome, bool recarregar = false) where I : class, IConfiguracoesBase;

		IResultValue<bool> CarregarArquivoVinculado(IDTOArquivoVinculado arquivo);

		/// <summary>
		/// The two optional parameters default to 0 and false and carry the same names as those of
		/// IConfiguracoesBase.PersonalizarArquivoPelaConfiguracao.
		/// </summary>
		IResultValue<bool> SalvarArquivoVinculado(IDTOArquivoVinculado arquivo, bool arquivoIncluso, int qtdRegistrosSelecionadosGrid = 0, bool novoVinculo = false);

		/// <summary>
		/// Because arquivo is passed by ref, the caller's variable must be declared exactly as
		/// IDTOArquivoVinculado, and the implementation may replace the reference it holds.
		/// </summary>
		IResultValue<bool> ExcluirArquivoVinculado(ref IDTOArquivoVinculado arquivo, bool ExcluirArquivo);

		/// <summary>
		/// origem is a byte like Origem_arq and defaults to 99 here and in the methods that follow.
		/// </summary>
		IResultValue<IArquivoIO[]> ListaPastas(bool todasPastas, string caminhoInicial, byte origem = 99);

		IResultValue<IArquivoIO[]> ListaArquivos(bool todasPastas, string caminhoInicial, byte origem = 99);

		/// <summary>
		/// The loose constGeral, chGeral, empresa_arq and dicionarioDados parameters have the same
		/// types as the matching IDTOAnexo members taken by the next overload.
		/// </summary>
		T CriarNovoArquivoVinculado<T>(string constGeral, string chGeral, int? empresa_arq, Dictionary<string, object> dicionarioDados, byte origem = 99) where T : class, IDTOArquivoVinculado;

		T CriarNovoArquivoVinculado<T>(IDTOAnexo chaveAnexo, byte origem = 99) where T : class, IDTOArquivoVinculado;

		/// <summary>
		/// Both out strings are assigned on every normal return, even when false is returned.
		/// </summary>
		bool GetValorConstanteEChavePorIdentificador(string identificador_arq, out string constGeral, out string chGeral);

		/// <summary>
		/// parametrosDePara maps strings to strings, while dicionarioDados holds objects, the same
		/// dictionary type as IDTOAnexo.DicionarioDados.
		/// </summary>
		IResultValue<DataTable> ExecutarConsultaTagsPersonalizada(string sintaxe, Dictionary<string, string> parametrosDePara, Dictionary<string, object> dicionarioDados);

		/// <summary>
		/// No parameter uses TArquivo or TConfig, so C# cannot infer them, and callers must name
		/// both type arguments explicitly.
		/// </summary>
		TConfig ConsultarConfiguracaoUsoAnexo<TArquivo, TConfig>(string identificador, int? empresa, Dictionary<string, object> dadosDiconario) where TArquivo : class, IDTOArquivoVinculado where TConfig : class, IDTOConfiguracaoSelecionarArquivos;

		string MontarNomeProvisorioArquivo(IDTOArquivoVinculado arquivo);

		void GravarEventos(IDTOArquivoVinculado arquivo);

		bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno);

		/// <summary>
		/// Each tuple pairs a string with an int; the archive comes back as bytes, with a message
		/// through the out parameter.
		/// </summary>
		byte[] GerarArquivoZip(List<ValueTuple<string, int>> arquivos, out string mensagemRetorno);
	}
}
