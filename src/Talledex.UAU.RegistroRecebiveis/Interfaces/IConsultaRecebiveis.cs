/*
 * Declares the reads, checks and writes behind a project's registry configuration: bank domicile
 * and billing parameters, general data, address by CEP, towers or blocks, and installment types,
 * plus factories for empty DTOs. The Validar methods answer with a bool and hand back their
 * messages in an out string. GravarDadosEmpreendimento returns a long of the same type that the
 * tower and installment-type writers take as numConfigEmpreendimento.
 */
namespace Talledex.UAU.RegistroRecebiveis.Interfaces
{
	using System.Collections.Generic;
	using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Sistema;

    public interface IConsultaRecebiveis
	{
		/// <summary>
		/// A bank domicile can be found in two ways: by billing pattern and company here, or by map
		/// number in the overload below.
		/// </summary>
		IDomicilioBancarioDto ConsultarDomicilioBancario(int padraoCobranca, int empresa);
		IDomicilioBancarioDto ConsultarDomicilioBancario(int numMapa);
        IMapaConfigEmpreendimento ConsultarDadosGerais(int numMapa);
		bool ValidarPermissoes(bool novoRegistro, PermissaoAcesso permissao);
		/// <summary>
		/// Validates the project, its address, the tower or block lists to add, update and remove,
		/// and the CEP in one call, with the reasons returned in mensagens.
		/// </summary>
		bool ValidarDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAdicionar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAtualizar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreExcluir, string cep, out string mensagens);
		bool ValidarDadosExclusao(int numMapa, out string mensagens);
		bool ValidarQuadraTorreExclusao(int numMapa, out string mensagens);
		bool ValidarQuadraTorreExclusaoEspecifica(long numQuadraTorre, out string mensagens);
		long GravarDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco);
		void ExcluirDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco);
		long AtualizarDadosEmpreendimento(IMapaConfigEmpreendimento dadosEmpreendimento, IMapaConfigEmpreendimentoEndereco dadosEndereco);
		/// <summary>
		/// Applies adds, updates and deletes of towers or blocks in one call. It also takes a
		/// separate sequence of sent towers to inactivate, along with user, company, billing
		/// pattern and map.
		/// </summary>
		void GravarDadosQuadraTorre(List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAdicionar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreAtualizar, List<IMapaConfigEmpreendimentoQuadraTorre> dadosQuadraTorreExcluir, IEnumerable<IEnvioQuadraTorreDto> dadosQuadraTorreInativar, long numConfigEmpreendimento, string usuarioLogado, int empresa, int padraoCob, int numMapa);
		void GravarDadosTipoParcela(List<IMapaConfigEmpreendimentoTipoParcela> dadosTipoParcelaAdicionar, List<IMapaConfigEmpreendimentoTipoParcela> dadosTipoParcelaExcluir, long numConfigEmpreendimento);
		string ConsultarIdSpe(string empresa);
		/// <summary>
		/// Looked up by CEP, this returns a list of addresses; the overload by map number returns a
		/// single one.
		/// </summary>
		List<IEmpreendimentoEnderecoCepDto> ConsultarEnderecoCep(string cep);
		IEmpreendimentoEnderecoCepDto ConsultarEnderecoCep(long numMapa);
		List<IMapaConfigEmpreendimentoQuadraTorre> ConsultarQuadraTorre(int numMapa);
		List<int> ConsultarIdsQTsTransmitidas(int numMapa);
		List<IMapaConfigEmpreendimentoQuadraTorre> ConsultarQuadraTorreEspecifica(long numMceQt);
		List<IParcelasTipoEmpreendimentoDto> ConsultarTipoParcelaDto(int numMapa);
		List<IMapaConfigEmpreendimentoTipoParcela> ConsultarTipoParcela(int numMapa);
		List<IDomicilioBancarioDto> ConsultarParametroCobranca(int empresa);

		/// <summary>
		/// These factories return new instances through interfaces, so callers need not name the
		/// concrete DTO classes.
		/// </summary>
		IMapaConfigEmpreendimento CreateNewMapaConfigEmpreendimentoDto();
		IMapaConfigEmpreendimentoEndereco CreateNewMapaConfigEmpreendimentoEnderecoDto();
		IMapaConfigEmpreendimentoQuadraTorre CreateNewMapaConfigEmpreendimentoQuadraTorreDto();
		IMapaConfigEmpreendimentoTipoParcela CreateNewMapaConfigEmpreendimentoTipoParcelaDto();
		List<IMapaConfigEmpreendimentoQuadraTorre> CreateNewListMapaConfigEmpreendimentoQuadraTorreDto();
		List<IMapaConfigEmpreendimentoTipoParcela> CreateNewListMapaConfigEmpreendimentoTipoParcelaDto();
		List<IParcelasDto> ConsultaParcelasDto();
		int ChecarStatusEmpreendimento(long numMce, int empresa);
	}
}
