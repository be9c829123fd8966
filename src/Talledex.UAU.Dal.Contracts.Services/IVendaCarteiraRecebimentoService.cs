/*
 * Declares the contract for IVendaCarteira and its child record sets: cap, obra, parcela, receber
 * recebida, venda and FIDC. Most child sets pair a fetch by one int id_vc with a delete that takes
 * an int array. The generic InserirLista, InserirUnico, AtualizaUnico and
 * InserirVendaCarteiraEvento methods constrain T only to be a class, so the compiler checks
 * nothing about which entity type is passed.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IVendaCarteiraRecebimentoService
    {
        IEnumerable<IVendaCarteira> BuscarVendaCarteiraOriginal();
        IEnumerable<IVendaCarteira> BuscarVendaCarteiraHistorico();
        /// <summary>
        /// Returns int ids rather than entities, and these can be passed as an array to the delete
        /// methods that take int[].
        /// </summary>
        IEnumerable<int> BuscaVendaCarteiraPorHistorico(int id_vc);

        IVendaCarteira BuscaVendaCarteiraPorIdvc(int id_vc);
        /// <summary>
        /// A fetch takes one id but a delete takes an array, so one call can remove several id_vc
        /// values.
        /// </summary>
        void ExcluirVendaCarteiraPorIdVc(int[] id_vc);
        void AtualizaValorVendaCarteira(int id_vc, decimal valor);

        IEnumerable<IVendaCarteiraCap> BuscarVendaCarteiraCapPorIdvc(int id_vc);
        void ExcluirVendaCarteiraCapPorIdVc(int[] id_vc);

        IEnumerable<IVendaCarteiraObra> BuscarVendaCarteiraObraPorIdvc(int id_vc);
        void ExcluirVendaCarteiraObraPorIdVc(int[] id_vc);

        IEnumerable<IVendaCarteiraParcela> BuscarVendaCarteiraParcelaPorIdvc(int id_vc);
        void ExcluirVendaCarteiraParcelaPorIdVc(int[] id_vc);

        IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebidaPorIdvc(int id_vc);
        /// <summary>
        /// Unlike the other child deletes, this one also takes a bool excluirManutencao.
        /// </summary>
        void ExcluirVendaCarteiraReceberRecebidaPorIdVc(int[] id_vc, bool excluirManutencao);

        IEnumerable<IVendaCarteiraVenda> BuscarVendaCarteiraVendaPorIdvc(int id_vc);
        void ExcluirVendaCarteiraVendaPorIdVc(int[] id_vc);
        /// <summary>
        /// Takes id_vcv values rather than id_vc, unlike ExcluirVendaCarteiraVendaPorIdVc above.
        /// </summary>
        void ExcluirVendaCarteiraVendaPorId(int[] id_vcv);

        void InserirVendaCarteiraEvento<T>(T obj) where T : class;
        /// <summary>
        /// dataRetorno is nullable, so an update can be made without a return date.
        /// </summary>
        void AtualizarVendaCarteiraEvento(int id, int contrato, string arquivoRetorno, DateTime? dataRetorno, string usuarioProcessamento, string statusProcessamento);
        bool ConsultarArquivoRetorno(int contrato);
        bool ConsultarEventoComArquivoProcessado(int id);
        void InserirLista<T>(T[] obj) where T : class;
        long InserirUnico<T>(T obj) where T : class;

        /// <summary>
        /// The result is a nullable decimal, so a missing value must be handled before it is passed
        /// to AtualizaValorVendaCarteira, which takes a non-nullable decimal.
        /// </summary>
        decimal? CalculaValorVendaCarteira_PorIdvc(int id_vc);
        /// <summary>
        /// Takes six fields, empresa, obra, numVend, numParc, numParcGer and tipo, and returns a
        /// single record rather than a sequence.
        /// </summary>
        IVendaCarteiraReceberRecebida BuscarVendaCarteiraReceberRecebida(short empresa, string obra, int numVend, int numParc, int numParcGer, string tipo);
        void ExcluirListaVendaCarteiraReceberRecebida(int[] id_vcrs);
        IEnumerable<IVendaCarteiraReceberRecebida> BuscarParcelasAReceberEmVendaCarteira(short empresa, string obra, int numVend, int numVendNova);
        IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendasEmVendaCarteira(short empresa, string obra, int numVend);

        void AtualizaUnico<T>(T obj) where T : class;
        IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebidaEmContasReceberHistorico(short empresa, string obra, int numVend, int numVhist);
        IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebidaExcluida(int id_vc);
        /// <summary>
        /// Both Valida methods take one string chaveParcela and return an int rather than a bool.
        /// </summary>
        int ValidaVendaEmVendaCarteira(string chaveParcela);
        int ValidaParcelaEmVendaCarteira(string chaveParcela);
        IEnumerable<IVendaCarteiraReceberRecebidaFiltro> BuscarVendaCarteiraReceberRecebidaPorIdvcFiltro(int id_vc);
        IEnumerable<IDepartamentoOperacoesBancarias> ConsultaInstituicoesOperacoesBancarias();
        IVendaCarteiraFIDC BuscarVendaCarteiraFIDCPorIdVc(int id_vc);
        void ExcluirVendaCarteiraFIDCPorIdVc(int[] id_vc);

        /// <summary>
        /// Takes a List of IVendaCarteiraImportExcel, unlike the generic InserirLista, which takes
        /// an array.
        /// </summary>
        void InserirParcelasImportadas(List<IVendaCarteiraImportExcel> listaParc);
        void ExcluirTabelaParcelasImportadasExcel();
        void CriarTabelaparcelasImportadas();
    }
}
