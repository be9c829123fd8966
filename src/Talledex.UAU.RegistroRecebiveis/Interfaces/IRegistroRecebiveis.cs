/*
 * Declares the service that talks to the remote registry and to the data behind it. It covers
 * generic route calls whose replies come wrapped in ResponseCerc<T>, queries of what was already
 * transmitted and of the records to send, a calculation step, and whole-project transmit, close
 * and inactivate operations. It also has batch jobs for new, changed, renegotiated, cancelled and
 * paid records. Project-level operations report through IResultValue.
 */
namespace Talledex.UAU.RegistroRecebiveis.Interfaces
{
	using System.Collections.Generic;
	using Talledex.UAU.Dal.Interfaces.Dto;
	using Talledex.UAU.Dal.Interfaces.Entity;
	using Talledex.UAU.Helpers.Execucao;
	using Talledex.UAU.RegistroRecebiveis.Interfaces.InterfaceCerc;
	using Talledex.UAU.RegistroRecebiveis.Enumeradores;
	using Talledex.UAU.RegistroRecebiveis.Modelos;

	public interface IRegistroRecebiveis
    {
		/// <summary>
		/// Each request supplies its own route through ObterNomeRota, so one generic method can
		/// take any request type; the list form sends several requests in one call.
		/// </summary>
		ResponseCerc<T> ConsumirRota<T>(IRequisicaoCerc dto);
		ResponseCerc<T> ConsumirRotaLista<T>(IEnumerable<IRequisicaoCerc> dto);
		string ConsumirRotaGetEmpreendimento(IRequisicaoCerc dto);
		/// <summary>
		/// Unlike the calls above, this one takes an untyped payload plus an external reference,
		/// and it constrains T itself to a request type.
		/// </summary>
		ResponseCerc<T> ConsumirRotaListaUpdate<T>(object dto, string refExterna) where T : IRequisicaoCerc;
		/// <summary>
		/// These lookups take a map number, except installments and borrowers, which are found by
		/// the external reference of the project or of the contract.
		/// </summary>
		IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarEmpreendimentoTransmitido(int mapa);
		IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarDomicilioTransmitido(int mapa);
		IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarUnidadesTransmitido(int mapa);
		IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarQuadraTorreTransmitido(int mapa);
		IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarContratoTransmitido(int mapa);
		IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarParcelaContratoTransmitido(string refExternaEmpreendimento);
		IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarMutuarioTransmitido(string refExternaContrato);
		IDomicilioBancarioDto ConsultaDomicilioObj(int mapa);
		IEnumerable<IUnidadeDto> ConsultarUnidades(int mapa);
		IEnumerable<IQuadraTorreDto> ConsultarQuadraDto(int mapa);
		IEnumerable<IContratoDto> ConsultarRegistroRecebiveisContratoDto(int mapa);
	    IEnumerable<IContratoDto> ConsultarRegistroRecebiveisContratoDto(string listaVendas);
		IEnumerable<IRegistroRecebiveisQuadraTorre> ConsultarRegistroRecebiveisQuadraTorre(long numQt);
		/// <summary>
		/// Needs company, obra and sale number, plus the names of two tables: one of calculated
		/// values and one of anticipated values.
		/// </summary>
		IEnumerable<IRegistroRecebiveisParcelaContratoDto> ConsultarParcelasContrato(int Empresa, string Obra, int NumeroVenda, string tabValCalculado, string tabValAntecipado);
		IEnumerable<IRegistroRecebiveisMutuarioDto> ConsultarMutuario(int Empresa, string Obra, int NumeroVenda);
		IEnumerable<IRegistroRecebiveisMutuarioContatoDto> ConsultarMutuarioContatoEmail(int pessoa);
		IEnumerable<IRegistroRecebiveisMutuarioContatoDto> ConsultarMutuarioContatoTelefone(int pessoa);
		IEnumerable<IRegistroRecebiveisMutuarioVinculoContratoDto> ConsultarMutuarioVinculoContrato(int Empresa, string Obra, int NumeroVenda, int pessoa);
		List<IMapaProjeto> GetProjetosNaoTransmitidos();
		IMapaProjeto GetProjeto(int idMapa);
		IRegistroRecebiveisEmpreendimentoDto ConsultarRegistroRecebiveisEmpreendimentoDto(int numMapa);
		IEnumerable<IRegistroRecVisEmpreenDto> ConsultarEmpreendimentosTransmitidos();
		/// <summary>
		/// Returns a string and passes messages back through an array; valorPresente stays false
		/// unless the caller sets it.
		/// </summary>
		string CalcularDadosCerc(string mapProjeto, out string[] mensagens, bool valorPresente = false);
		IResultValue<bool> TransmitirDadosCerc(IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int empresa, int numPcb, int mapProjeto, bool novoRegistro);
		IResultValue<bool> FinalizarEmpreendimentoCerc(IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int empresa, int numPcb, int mapProjeto);
		IResultValue<bool> InativarEmpreendimentoCerc(IEnvioEmpreendimentoCompletoDto dto, string usuarioLogado, int empresa, int numPcb, int mapProjeto);
		IResultValue<List<long>> InativarQuadraTorre(List<EnvioQuadraTorreDto> listaQuadraTorreInativar, string usuarioLogado, int empresa, int numPcb, int mapProjeto);
		/// <summary>
		/// The divergence map keys each data group by TipoDadosEmpreendimentoDominio to an untyped
		/// value, so one entry fits per group.
		/// </summary>
		IResultValue<bool> TransmitirDadosCercUpdate(IEnvioEmpreendimentoCompletoDto dto, Dictionary<TipoDadosEmpreendimentoDominio, object> divergencia, string usuarioLogado, int empresa, int numPcb);
		IEnumerable<IContratoUnidadeM2> ConsultarUnidadeM2(string refExternaEmpreendimento);
	    string AtualizarTelefone(string telefone, string tipoContato);
		IEnumerable<IRegistroRecebiveisMutuarioContato> ConsultarContatoEnviado(int codPessoa);

		/// <summary>
		/// Batch transmissions return lists of strings, except the borrower and parameter jobs,
		/// which return one string. Only the sale-exclusion job takes input: company, obra, sale
		/// and map.
		/// </summary>
		List<string> TransmitirVendasRenegociacao();
		List<string> TransmitirNovasVendas();
		List<string> TransmitirVendaDistrato();
		List<string> TransmitirParcelasRecebidas();
		List<string> TransmitirEmpreendimentoAtualizado();
		List<string> TransmitirQuadraTorreAtualizado();
		List<string> TransmitirUnidadeAtualizado();
		string TransmitirMutuarioAtualizado();
		List<string> TransmitirExclusaoVenda(int empresa, string obra, string venda, int numMapa);
		List<string> TransmitirParcelasRecebidasParcialmente();
		List<string> TransmitirContratoVendaAtualizado();
		string TransmitirAlteracaoParametrosParcela();
	}
}
