/*
 * Declares the data operations used to maintain sales contracts and their history: existence
 * checks, factories for new entity collections, and many delete, insert and update commands over
 * the tables of a sale. Most members are keyed by the sale triple empresa, obra and numVenda.
 * History members add a history number, and the DeParcelas variants add a text list of parcels to
 * narrow the effect. Delete members work on current sale tables, Excluir...Hist members work on
 * history tables, and InsertHistorico members take the history number to write under.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System;
    using System.Collections.Generic;

    public interface IContratosVendasService
    {
        /// <summary>
        /// Factory for an empty ITaxaBoleto, which is stored later through InserirTaxaBoleto; that
        /// insert returns a long.
        /// </summary>
        ITaxaBoleto CreateNewTaxaBoleto();
        bool VendaExiste(short empresa, string obra, int numVenda);
        /// <summary>
        /// These factories return sequences rather than single entities, unlike
        /// CreateNewTaxaBoleto.
        /// </summary>
        IEnumerable<IItensVenda> CreateNewItensVenda();
        IEnumerable<IAnexoRenegociacaoParcelaDto> CreateNewAnexoRenegociacaoParcela();
        IEnumerable<IContasReceber> CreateNewContasReceber();
        bool EmpresaExiste(short empresa);
        /// <summary>
        /// Returns IObras records for a text list of company/work pairs, not a bool like the other
        /// existence checks.
        /// </summary>
        IEnumerable<IObras> ObraExiste(string listaEmpObra);
        bool UsuarioExiste(string usuario);
        bool VendaPossuiRecebimento(short empresa, string obra, int numVenda);
        /// <summary>
        /// Takes the filter as a where-clause fragment in text rather than as typed key parameters.
        /// </summary>
        bool VendaCarteiraCriadaComFiltro(string whereClause);
        long InserirTaxaBoleto(ITaxaBoleto obj);
        /// <summary>
        /// tipoManutencao is an int here, while the update members below take the maintenance type
        /// as a byte.
        /// </summary>
        bool ConsultarHistoricoVenda(short empresa, string obra, int numVenda, int numHistorico, int tipoManutencao);
        /// <summary>
        /// Keyed by the sale plus a history number, and returns history rows (IContasReceberHist)
        /// rather than current receivables.
        /// </summary>
        IEnumerable<IContasReceberHist> BuscarParcelasExcluidasVinculoComSecuritizacao(short empresa, string obra, int venda, int numHist);
        /// <summary>
        /// Identifies one parcel by numParc_Prc, numParcGer_Prc and tipo_Prc on top of the sale
        /// key.
        /// </summary>
        void ExcluirVinculoSecuritizacao(short empresa, string obra, int venda, int numParc_Prc, int numParcGer_Prc, string tipo_Prc);
        void LimparTagTemporariaIdentificacaoRenegociacao(short empresa, string obra, int venda);
        bool DeletarTaxasNaoVinculadasParcelaVenda(short empresa, string obra, int venda);
        IEnumerable<IParcelasTaxaBoletoSemVinculoDto> BuscarParcelasTaxaBoletoSemVinculo(short empresa, string obra, int venda);
        /// <summary>
        /// Has the same parameters as the next member, minus usuario. Both pass the approved
        /// maintenance type and tipoMnt as separate bytes.
        /// </summary>
        void AtualizarHistoricoVenda(byte tipoManutencaoAprovado, DateTime data, short empresa, string obra, int numVenda, int numHist, byte tipoMnt);
        void AtualizarHistoricoVendaComUsuario(byte tipoManutencaoAprovado, DateTime data, short empresa, string obra, int numVenda, int numHist, byte tipoMnt, string usuario);
        /// <summary>
        /// Returns a single IVendaHist for the sale, not a sequence.
        /// </summary>
        IVendaHist RenegociacoesPendentes(short empresa, string obra, int numVenda);
        bool ConsultaBoletosVenda(short empresa, string obra, int numVenda, DateTime dataCadastro);
        IEnumerable<IContasReceber> ConsultaExcluirAnexoRenegociacaoContrato(short empresa, string obra, int numVenda, int numHistorico);
        IEnumerable<IContasReceber> ConsultaExcluirAnexoRenegociacaoParcela(short empresa, string obra, int numVenda, int numHistorico);
        IEnumerable<IContasReceber> ConsultarContasReceber(short empresa, string obra, int numVenda);
        void DeleteItensVenda(short empresa, string obra, int numVenda);
        void DeleteVendaClientes(short empresa, string obra, int numVenda);
        void DeleteVendasLogParc(short empresa, string obra, int numVenda);
        void DeleteVinculoNotaVendaParcela(short empresa, string obra, int numVenda);
        void DeleteContasReceber(short empresa, string obra, int numVenda);
        /// <summary>
        /// Variant of DeleteContasReceber that also takes listaParcelas, a text list of parcels, to
        /// limit the rows affected.
        /// </summary>
        void DeleteContasReceberDeParcelas(short empresa, string obra, int numVenda, string listaParcelas);
        /// <summary>
        /// The element type returned here matches what UpdateInadimpRecup accepts.
        /// </summary>
        IEnumerable<IInadimpRecup> SelectInadimpRecup(short empresa, string obra, int numVenda);
        IEnumerable<IInadimpRecup> SelectInadimpRecupDeParcela(short empresa, string obra, int numVenda, string listaParcelas);
        void UpdateInadimpRecup(IEnumerable<IInadimpRecup> obj);
        /// <summary>
        /// Works on one delinquency record by numInadimp rather than by the sale key, and records
        /// usuario and dataAlteracao.
        /// </summary>
        void UpdateInativarEtapaInadimpEtapa(string usuario, DateTime dataAlteracao, int numInadimp, int status);
        void AtualizarStatusRecuperacaoInadimplenciaParcelasReneg(int status, short empresa, string obra, int venda, string parcelas);
        /// <summary>
        /// Sets the status for the whole sale, while the previous member narrows it to a text list
        /// of parcels.
        /// </summary>
        void AtualizarStatusRecuperacaoInadimplencia(int status, short empresa, string obra, int venda);
        void DeletePlanoIndexador(short empresa, string obra, int numVenda);
        void DeleteVendaImposto(short empresa, string obra, int numVenda);
        void DeleteVendaDescontoImposto(short empresa, string obra, int numVenda);
        void DeleteVendaDescontoImpostoDeParcela(short empresa, string obra, int numVenda, string listaParcelas);
        void DeleteVendasSeguro(short empresa, string obra, int numVenda);
        void DeleteControleComissao(short empresa, string obra, int numVenda);
        void DeleteVendas(short empresa, string obra, int numVenda);
        void DeleteItensRecebidas(short empresa, string obra, int numVenda);
        void DeleteVendaRecClientes(short empresa, string obra, int numVenda);
        void DeleteVendRecLogParc(short empresa, string obra, int numVenda);
        /// <summary>
        /// Unlike the neighbouring deletes, also takes a history number.
        /// </summary>
        void DeletePlanoIndexadorDeParcelas(short empresa, string obra, int numVenda, int numHistorico);
        IEnumerable<IBoletoParaParcelasExcluidas> BuscarBoletos(short empresa, string obra, int numVenda, int numHistVenda);
        IEnumerable<IBoletoParaParcelasExcluidas> BuscarDadosBoleto(IBoletoParaParcelasExcluidas dados);
        /// <summary>
        /// Identifies the boleto by seuNumero, banco, numBol and clienteVen, without a sale key.
        /// </summary>
        void RetornarBoletoConfirmadoParaBoleto(long seuNumero, int banco, int numBol, int clienteVen);
        IEnumerable<IParcelasBoletoRenegociacaoParcelas> BuscarParcelasBoleto(short empresa, string obra, int numVenda, int numHistVenda);
        /// <summary>
        /// Combines the boleto identity (seuNumero, banco) with a full parcel key: the sale triple
        /// plus numParc, tipoParc and numParcGer.
        /// </summary>
        IEnumerable<IBoletoParaParcelasExcluidas> EmpresaRecebAuto(long seuNumero, int banco, int numParc, string tipoParc, int numParcGer, short empresa, string obra, int numVenda);
        void RetornaDadosRecebAuto(short empresa, string obra, int numVenda, int numParcGer, int numParc, string tipoParc, long seuNumero, int banco, int numBol);
        void AtualizaStatusRecebAuto(short empresa, string obra, int numVenda, int numParcGer, int numParc, string tipoParc);
        void AtualizaRecebAutoConfirmado(short empresa, string obra, int numVenda, int numParcGer, int numParc, string tipoParc);
        /// <summary>
        /// Takes no history number, unlike the Excluir...Hist members that follow, each of which
        /// takes numHist.
        /// </summary>
        void ExcluirTodosHistoricosDeUmaVendaSQL(short empresa, string obra, int numVenda);
        void ExcluirItensVendaHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirVendaClienteHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirVendaImpostoHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirVendaDescontoImpostoHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirVinculoNotaVendaParcelaHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirDescontoCondicionalVinculadoHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirVendasLogParcHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirContasReceberHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirPlanoIndexadorHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirVendasSeguroHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirRecebidasHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirRecebePgtoDivHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirParcelasCriadasNaRenegociacao(short empresa, string obra, int numVenda, int numHist);
        void ExcluirControleComissaoHist(short empresa, string obra, int numVenda, int numHist);
        void ExcluirVendaHist(short empresa, string obra, int numVenda, int numHist);
        /// <summary>
        /// The DeParcelas variant on the next line has exactly the same parameters and differs only
        /// in name.
        /// </summary>
        void InsertHistoricoContasReceber(short empresa, string obra, int numVenda, int numHistorico);
        void InsertHistoricoContasReceberDeParcelas(short empresa, string obra, int numVenda, int numHistorico);
        /// <summary>
        /// Three lookups with identical parameters: two return history items and one returns
        /// current items.
        /// </summary>
        IEnumerable<IItensVendaHist> SelectPersonalizacaoNaoExisteItensVendaHist(short empresa, string obra, int numVenda, int numHistorico);
        IEnumerable<IItensVenda> SelectPersonalizacaoNaoExisteItensVenda(short empresa, string obra, int numVenda, int numHistorico);
        IEnumerable<IItensVendaHist> SelectPersonalizacaoNaoExisteItensVendaHistDeParcelas(short empresa, string obra, int numVenda, int numHistorico);
        /// <summary>
        /// Unit status members are keyed by empresa, codProduto and numPersonalizacao rather than
        /// by the sale, and take the new status as a byte. SelectStatusUnidadePer reads the same
        /// key.
        /// </summary>
        void AlterarStatusUnidadeVendida(short empresa, int codProduto, int numPersonalizacao, byte status);
        void AlterarAntigoStatusDacaoUnidade(short empresa, int codProduto, int numPersonalizacao, byte status);
        void AlterarAntigoStatusDacaoUnidadeVenda(short empresa, int codProduto, int numPersonalizacao, byte status);
        void AlterarNovoStatusDacaoUnidadeDacao(short empresa, int codProduto, int numPersonalizacao, byte status);
        IUnidadePer SelectStatusUnidadePer(short empresa, int codProduto, int numPersonalizacao);
        void InsertItensVenda(short empresa, string obra, int numVenda, int numHistorico);
        void InsertItensRecebidas(short empresa, string obra, int numVenda, int numHistorico);
        /// <summary>
        /// Takes no history number, unlike the inserts around it.
        /// </summary>
        void UpdateQtdeUnidadePer(short empresa, string obra, int numVenda);
        void InsertHistoricoVendaCliente(short empresa, string obra, int numVenda, int numHistorico);
        void InsertHistoricoVendaRecClientes(short empresa, string obra, int numVenda, int numHistorico);
        void InsertHistoricoVendaLogParc(short empresa, string obra, int numVenda, int numHistorico);
        void InsertHistoricoVendRecLogParc(short empresa, string obra, int numVenda, int numHistorico);
        void InsertHistoricoVendaImposto(short empresa, string obra, int numVenda, int numHistorico);
        void InsertVendaDescontoImposto(short empresa, string obra, int numVenda, int numHistorico);
        void InsertVinculoNotaVendaParcela(short empresa, string obra, int numVenda, int numHistorico);
        /// <summary>
        /// Takes no history number, while InsertVinculoNotaVendaParcela above does.
        /// </summary>
        void ExcluirVinculoNotaVendaParcela(short empresa, string obra, int numVenda);
        void InsertHistoricoPlanoIndexador(short empresa, string obra, int numVenda, int numHistorico);
        void InsertHistoricoVendaSeguro(short empresa, string obra, int numVenda, int numHistorico);
        void InsertControleComissao(short empresa, string obra, int numVenda, int numHistorico);
        void DeleteDescontoCondicionalVinculado(short empresa, string obra, int numVenda);
        void InsertDescontoCondicionalVinculado(short empresa, string obra, int numVenda, int numHistorico);
        /// <summary>
        /// Returns a single int for the sale, whereas ConsultarAnexosVendasRecebidas returns a
        /// sequence of ints.
        /// </summary>
        int ConsultarAnexosVen(short empresa, string obra, int numVenda);
        /// <summary>
        /// The Venda and Parcela variants take identical parameters: the anexo value, the sale key
        /// and a tipoMnt byte.
        /// </summary>
        void AtualizarAnexosVenVenda(int anexo, short empresa, string obra, int numVenda, byte tipoMnt);
        void AtualizarAnexosVenParcela(int anexo, short empresa, string obra, int numVenda, byte tipoMnt);
        IEnumerable<int> ConsultarAnexosVendasRecebidas(short empresa, string obra, int numVenda);
        void AtualizarVendasRecebidasVenda(int anexo, short empresa, string obra, int numVenda, byte tipoMnt);
        void AtualizarVendasRecebidasParcela(int anexo, short empresa, string obra, int numVenda, byte tipoMnt);
        /// <summary>
        /// Takes the company as an int, while most other members use short.
        /// </summary>
        IEmpresaCertificado ConsultarCertificadoDigital(int empresa);
        IEnumerable<IParcelas> ConsultarTipoParcela(string listaTipos);
        /// <summary>
        /// Accepts a complete statement as text and returns nothing.
        /// </summary>
        void ExecuteSQL(string sql);
        IEnumerable<IVendaClientesDTO> BuscarTitularesVenda(short empresa, string obra, int venda);
        IEnumerable<IContasReceber> BuscarParcelasSemClienteCobranca(short empresa, string obra, int venda);
        /// <summary>
        /// Returns a string built from the same sale key as BuscarParcelasSemClienteCobranca, plus
        /// the chosen clienteCobranca.
        /// </summary>
        string RetornaScriptVinculoParcelasSemClienteCobranca(short empresa, string obra, int venda, int clienteCobranca);
        /// <summary>
        /// These five lookups share the key constanteChave and empresa and differ only in the
        /// related record type they return.
        /// </summary>
        IEnumerable<IComentario> ConsultarComentarioPorNumDoc(string constanteChave, short empresa);
        IEnumerable<IPendencia> ConsultarPendenciaPorNumDoc(string constanteChave, short empresa);
        IEnumerable<IArquivoVinculado> ConsultarArquivoVinculadoPorNumDoc(string constanteChave, short empresa);
        IEnumerable<IQuestionario> ConsultarQuestionarioPorNumDoc(string constanteChave, short empresa);
        IEnumerable<IOcorrenciaVinculo> ConsultarOcorrenciaVinculoPorNumDoc(string constanteChave, short empresa);
        /// <summary>
        /// Takes a List rather than the IEnumerable returned by the query members.
        /// </summary>
        void AtualizarContasReceber(List<IContasReceber> contasReceber);
        void InserirComentario(IComentario obj);
        /// <summary>
        /// Takes both usrLogin and user, alongside numDoc and the comment tipo byte, and returns
        /// one IComentario.
        /// </summary>
        IComentario ConsultarUltimoComentarioPelaChaveUsuario(string numDoc, byte tipo, string usrLogin, string user);
    }
}
