/*
 * Declares the data contract for receivables records at several levels: bank domicile,
 * empreendimento, quadra/torre, unit, contract, installment, mutuário, contact, the
 * contract–mutuário link, and a log. Each level has a CreateNew factory typed to that level's
 * interface and an Inserir method that stores one record and returns a long. Lookups return either
 * one reference string or DTO sequences. They are keyed by an int mapa, by empresa, obra and sale
 * number, or by external reference strings.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;
using System;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRegistroRecebiveisService
    {
        /// <summary>
        /// The factories return interface types, so the concrete entity classes stay behind this
        /// contract; CreateNewRegistroRecebiveisParcelasContrato is plural while the type it
        /// returns, IRegistroRecebiveisParcelaContrato, is singular.
        /// </summary>
        IRegistroRecebiveisDomicilioBancario CreateNewRegistroRecebiveisDomicilioBancario();
        IRegistroRecebiveisEmpreendimento CreateNewRegistroRecebiveisEmpreendimento();
        IRegistroRecebiveisUnidade CreateNewRegistroRecebiveisUnidade();
        IRegistroRecebiveisQuadraTorre CreateNewRegistroRecebiveisQuadraTorre();
        IRegistroRecebiveisContrato CreateNewRegistroRecebiveisContrato();
        IRegistroRecebiveisParcelaContrato CreateNewRegistroRecebiveisParcelasContrato();
        IRegistroRecebiveisMutuario CreateNewRegistroRecebiveisMutuario();
        IRegistroRecebiveisMutuarioContato CreateNewRegistroRecebiveisMutuarioContato();
        IRegistroRecebiveisLog CreateNewRegistroRecebiveisLog();
        IRegistroRecebiveisVinculoContratoMutuario CreateNewRegistroRecebiveisMutuarioVinculoContrato();

        /// <summary>
        /// Every insert returns a long; quadra/torre is the only level with a matching delete, and
        /// that delete returns an int.
        /// </summary>
        long InserirRegistroRecebiveisDomicilioBancario(IRegistroRecebiveisDomicilioBancario obj);
        long InserirRegistroRecebiveisEmpreendimento(IRegistroRecebiveisEmpreendimento obj);
        long InserirRegistroRecebiveisQuadraTorre(IRegistroRecebiveisQuadraTorre obj);
        long InserirRegistroRecebiveisUnidade(IRegistroRecebiveisUnidade obj);
        long InserirRegistroRecebiveisContrato(IRegistroRecebiveisContrato obj);
        long InserirRegistroRecebiveisParcelasContrato(IRegistroRecebiveisParcelaContrato obj);
        long InserirRegistroRecebiveisMutuario(IRegistroRecebiveisMutuario obj);
        long InserirRegistroRecebiveisMutuarioContato(IRegistroRecebiveisMutuarioContato obj);
        long InserirRegistroRecebiveisMutuarioVinculoContrato(IRegistroRecebiveisVinculoContratoMutuario obj);
        long InserirRegistroRecebiveisLog(IRegistroRecebiveisLog obj);
        int DeleteRegistroRecebiveisQuadraTorre(IRegistroRecebiveisQuadraTorre obj);

        #region Consultas
        #region Consultas Transmitidos
        /// <summary>
        /// The transmitted lookups take the int mapa, except parcels and mutuários, which take the
        /// external reference string of the empreendimento or the contract, so that reference has
        /// to be known first.
        /// </summary>
        IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarEmpreendimentoTransmitido(int mapa);
        IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarDomicilioTransmitido(int mapa);
        IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarQuadraTorreTransmitido(int mapa);
        IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarUnidadeTransmitido(int mapa);
        IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarContratoTransmitido(int mapa);
        IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarParcelaContratoTransmitido(string refExternaEmpreendimento);
        IEnumerable<IRegistroRecebiveisTransmitidosDto> ConsultarMutuarioTransmitido(string refExternaContrato);
        /// <summary>
        /// These return one string instead of a DTO sequence; ConsultarParcelaContrato takes the
        /// same mapa, empresa, obra and numVenda as ConsultarContrato below.
        /// </summary>
        string ConsultarRefExternaQuadraTorre(int mapa);
        string ConsultarParcelaContrato(int mapa, int empresa, string obra, int numVenda);
        #endregion

        #region Consultas Projetos/Empreendimentos
        /// <summary>
        /// Reads typed DTOs for one project; the empreendimento read names its argument idMapa but
        /// takes the same int as mapa.
        /// </summary>
        IDomicilioBancarioDto ConsultaDomicilioObj(int mapa);
        IRegistroRecebiveisEmpreendimentoDto ConsultarRegistroRecebiveisEmpreendimento(int idMapa);
        IEnumerable<IUnidadeDto> ConsultarUnidades(int mapa);
        IEnumerable<IQuadraTorreDto> ConsultarQuadraTorreDto(int mapa);
        #endregion

        #region Consultas Atualização
        /// <summary>
        /// Returns the same DTO type as ConsultarEmpreendimentosTransmitidosParaAtualizacao, which
        /// is declared separately further down.
        /// </summary>
        IEnumerable<IRegistroRecVisEmpreenDto> ConsultarEmpreendimentosTransmitidos();
        #endregion

        #region Consultas auxiliares
        /// <summary>
        /// Each auxiliary query returns a string for its key. The mutuário and contact lookups need
        /// only the int pessoa, and the contract link also needs refExternaContrato.
        /// </summary>
        string ConsultarDomicilioBancario(int empresa, int padraoCobranca);
        string ConsultarEmpreendimento(int mapa);
        string ConsultarReferenciaEmpreendimento(int mapa);
        string ConsultarQuadraTorre(int mapa);
        string ConsultarUnidade(int mapa, int empresa, int produto, int personalizacao);
        string ConsultarContrato(int mapa, int empresa, string obra, int numVenda);
        string ConsultarMutuario(int pessoa);
        string ConsultarVinculoContratoMutuario(int pessoa, string refExternaContrato);
        string ConsultarMutuarioContato(int pessoa);
        /// <summary>
        /// Unlike the string lookups around it, this returns stored
        /// IRegistroRecebiveisMutuarioContato entities for the person code.
        /// </summary>
        IEnumerable<IRegistroRecebiveisMutuarioContato> ConsultarContatoEnviado(int codPessoa);
        IEnumerable<IMapaProjeto> GetProjetosNaoTransmitidos();
        IMapaProjeto GetProjetoById(int idMapa);
        #endregion
        #endregion

        #region Atualizações
        /// <summary>
        /// Updates return void, while the inserts return a long.
        /// </summary>
        void AtualizarRegistroRecebiveisEmpreendimento(IRegistroRecebiveisEmpreendimento obj);
        void AtualizarRegistroRecebiveisQuadraTorre(IRegistroRecebiveisQuadraTorre obj);
        void AtualizarRegistroRecebiveisDomicilioBancario(IRegistroRecebiveisDomicilioBancario obj);
        void AtualizarRegistroRecebiveisUnidade(IRegistroRecebiveisUnidade obj);
        #endregion
        /// <summary>
        /// These sale-level queries take no arguments, except
        /// ConsultarRegistroRecebiveisContratoNovaVenda, which takes one empObrNum string, and
        /// ConsultarParcelasRecebidas, which takes a contract reference string.
        /// </summary>
        IEnumerable<INovaVendaDto> ConsultarNovaVenda();
        IEnumerable<IContratoDto> ConsultarRegistroRecebiveisContratoNovaVenda(string empObrNum);
        IEnumerable<IRenegociacaoVendaDto> ConsultarRenegociacaoVenda();
        IEnumerable<IParcelasRecebidasDto> ConsultarParcelasRecebidas(string refContrato);
        IEnumerable<IContratoComRecebidaDto> ConsultarContratosComRecebidas();
        IEnumerable<IParcelasVencidasDto> ConsultarParcelasVencidas();
        IEnumerable<IRegistroRecVisEmpreenDto> ConsultarEmpreendimentosTransmitidosParaAtualizacao();
        IEnumerable<IRegistroRecebiveisContratoDto> ConsultarVendasDistratoNaoEnviadasParaCERC();

        /// <summary>
        /// Reverse lookups from external reference strings to stored entities; quadra/torre and
        /// units come back as sequences for a single empreendimento reference.
        /// </summary>
        IRegistroRecebiveisDomicilioBancario BuscarDomicilioPorRefExtDomicilio(string refExtDomicilio);
        IRegistroRecebiveisEmpreendimento BuscarEmpreendimentoPorReferenciaExterna(string refExtEmpreendimento);
        IEnumerable<IRegistroRecebiveisQuadraTorre> BuscarQuadraTorrePorRefExtEmpreendimento(string refExtEmpreendimento);

        IEnumerable<IRegistroRecebiveisUnidade> BuscarUnidadesPorRefExtEmpreendimento(string refExtEmpreendimento);



        IEnumerable<IContratoRecebimentoParcialDto> ConsultarContratosComParcelasRecebidasParcialmente();
        /// <summary>
        /// Shares its parameter list with ConsultarRegistroRecebiveisParcelaContrato and
        /// ConsultarParcelasReceberRenegociacao: empresa, obra and sale number, then the two
        /// strings tabValCalculado and tabValAntecipado.
        /// </summary>
        IEnumerable<IRegistroRecebiveisParcelaContratoDto> ConsultarParcelasRecebidasParcialmente(int Empresa, string Obra, int NumeroVenda, string tabValCalculado, string tabValAntecipado);
        /// <summary>
        /// Filters by a long numQT, the same width as the ids the inserts return.
        /// </summary>
        IEnumerable<IRegistroRecebiveisQuadraTorre> ConsultarRegistroRecebiveisQuadraTorre(long numQT);
        void AtualizarRegistroRecebiveisContrato(IRegistroRecebiveisContrato obj);
        /// <summary>
        /// Two overloads: one selects by an int mapa, the other by one listaVendas string, so a set
        /// of sales is passed as a single string rather than as a collection.
        /// </summary>
        IEnumerable<IContratoDto> ConsultarRegistroRecebiveisContrato(int mapa);
        IEnumerable<IContratoDto> ConsultarRegistroRecebiveisContrato(string listaVendas);
        IEnumerable<IVendaParametroParcelaAlteradaDto> ConsultarVendasParamentroParcelasAlteradas();
        IEnumerable<IContratoVendaAtualizacaoDto> ConsultarContratosVendasAtualizacao();
        IEnumerable<IParcelasAReceberDto> ConsultarParcelasAReceber(string refContrato);

        #region Consultas Parcelas Contrato
        /// <summary>
        /// Parcel, mutuário, phone and email queries for one sale or person; the link query adds
        /// the int pessoa to the sale key.
        /// </summary>
        IEnumerable<IRegistroRecebiveisParcelaContratoDto> ConsultarRegistroRecebiveisParcelaContrato(int Empresa, string Obra, int NumeroVenda, string tabValCalculado, string tabValAntecipado);
        IEnumerable<IRegistroRecebiveisMutuarioDto> ConsultarRegistroRecebiveisMutuario(int Empresa, string Obra, int NumeroVenda);
        IEnumerable<IRegistroRecebiveisMutuarioContatoDto> ConsultarTelefoneMutuario(int pessoa);
        IEnumerable<IRegistroRecebiveisMutuarioContatoDto> ConsultarEmailMutuario(int pessoa);
        IEnumerable<IRegistroRecebiveisMutuarioVinculoContratoDto> ConsultarVinculoMutuarioContrato(int Empresa, string Obra, int NumeroVenda, int pessoa);

        #endregion

        /// <summary>
        /// The temporary table arrives as a Func&lt;string&gt; rather than a string, so the
        /// implementation gets its value by calling the delegate, at whatever point it needs it.
        /// </summary>
        IEnumerable<IVendaParametroCalculoDto> ConsultarParametroCalculo(int mapa, Func<string> tabelaTemporaria);
        /// <summary>
        /// Keyed by the empreendimento's external reference string, not by mapa.
        /// </summary>
        IEnumerable<IContratoUnidadeM2> ConsultarUnidadeM2(string RefExtEmpreendimento);


        IEnumerable<IRegistroRecebiveisParcelaContratoDto> ConsultarParcelasReceberRenegociacao(int Empresa, string Obra, int NumeroVenda, string tabValCalculado, string tabValAntecipado);
        /// <summary>
        /// Finds units by empresa, obra and venda, whereas ConsultarUnidades takes a mapa.
        /// </summary>
        IEnumerable<IUnidadeDto> ConsultarUnidadePorEmpresaObraVenda(int empresa, string obra, int venda);
    }
}
