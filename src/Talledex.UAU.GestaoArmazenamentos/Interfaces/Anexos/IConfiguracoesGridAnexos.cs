/*
 * Contract for validating, assembling and persisting grid configurations built from
 * IDTOGridAnexoArquivoOuPasta items. The generic methods take the items split into ChaveVinculo,
 * Personalizados and Consulta arrays plus a single category item. They either return an
 * IResultValue<bool> or assemble an IDTOConfiguracoesGridAnexos, with TipoConfigGrid choosing
 * NomeArquivos or NomePastas. Other members read, check, save or delete IDTOArquivoVinculadoConfig
 * and IDTOConfiguracaoDefinicao records keyed by strings. The interface extends IDisposable, so
 * whoever obtains an implementation must dispose it.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;

namespace Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos
{
	public interface IConfiguracoesGridAnexos : IDisposable
	{
		bool TextoArquivoOuPastaValidos(object valor);

		/// <summary>
		/// The caller fixes one T, so all three arrays and the category item share a concrete type;
		/// the class constraint means itemCategoria can be passed as null.
		/// </summary>
		IResultValue<bool> ValidarConfiguracaoTag<T>(T[] itensChaveVinculo, T[] itensPersonalizados, T[] itensConsulta, T itemCategoria, string constGeral, string chGeral, TipoConfigGrid tipoValidar) where T : class, IDTOGridAnexoArquivoOuPasta;

		IDTOConfiguracoesGridAnexos MontarConfiguracaoGrid(string valorAtual, string constGeral, string chGeral, TipoConfigGrid tipoPesquisa);

		IDTOConfiguracoesGridAnexos MontarTextoArquivoPastaGridConfiguracao<T>(T[] itensChaveVinculo, T[] itensPersonalizados, T[] itensConsultas, T itemCategoria, TipoConfigGrid tipoPesquisa, char separador) where T : class, IDTOGridAnexoArquivoOuPasta;

		/// <summary>
		/// C# requires every out value to be assigned before a normal return, so callers receive
		/// chaves, the dictionary, both flags and the separator even when the method returns false.
		/// </summary>
		bool ConsultarTagsChaveAnexo(string constGeral, string chGeral, out string[] chaves, out Dictionary<string, string> dicionarioDados, out bool limparCampoPasta, out bool limparCampoNome, out char separadorNome);

		T ConsultarConfiguracao<T>(string identificador) where T : class, IDTOArquivoVinculadoConfig;

		string FormatarTagChave(string valor);

		bool ConfiguracaoValida(IDTOArquivoVinculadoConfig value);

		/// <summary>
		/// The out message is assigned on every normal return, whatever the bool result.
		/// </summary>
		bool ExcluirConfiguracao(IDTOArquivoVinculadoConfig value, out string mensagem);

		bool GravarConfiguracao(IDTOArquivoVinculadoConfig value);

		/// <summary>
		/// This member and the next three are keyed by the constGeral_avd string; creating,
		/// querying, deleting and saving share the IDTOConfiguracaoDefinicao shape.
		/// </summary>
		IDTOConfiguracaoDefinicao CriarConfiguracaoDefinicaoConsulta(string constGeral_avd);

		IDTOConfiguracaoDefinicao ConsultarConfiguracaoDefinicaoConsulta(string constGeral_avd);

		bool ExcluirConfiguracaoDefinicaoConsulta(string constGeral_avd, out string message);

		bool GravarConfiguracaoDefinicaoConsulta(IDTOConfiguracaoDefinicao value, out string message);

		/// <summary>
		/// Returns the same type as IDTOConfiguracaoDefinicao.ConfigGridDefinicao, without the
		/// accompanying IConfiguracaoDefinicaoConsulta.
		/// </summary>
		IArquivoVinculadoDefinicao ConsultarConfiguracaoDefinicao(string constGeral_avd);
	}
}
