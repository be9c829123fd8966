/*
 * Declares the service contract for IVendaCarteira records and their child collections: Obra, Cap,
 * Parcela, ReceberRecebida and one FIDC object. Inserir and Alterar take the parent and its
 * children together, while the Buscar methods read each collection separately by an int id. Other
 * members change existing records from keys made of empresa, obra and sale numbers, fill popup
 * lists, record events and stage imported spreadsheet rows. Callers depend only on these
 * signatures, and every behaviour belongs to the implementing class.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Recebimentos.Interfaces
{
    public interface IVendaCarteiraRecebimento
    {
        void AtualizaValorVendaCarteira(int vc, decimal valor);

        /// <summary>
        /// The parent and every child collection travel in one call, with the FIDC part passed as a
        /// single object rather than a list.
        /// </summary>
        int Inserir(IVendaCarteira vc, List<IVendaCarteiraObra> vco, List<IVendaCarteiraCap> vcc, List<IVendaCarteiraParcela> vcp, List<IVendaCarteiraReceberRecebida> vcr, IVendaCarteiraFIDC vcf);

        bool Deletar(List<int> id_vcs);

        /// <summary>
        /// Alterar takes the same arguments as Inserir plus the excluir flag, and reports its
        /// outcome as a bool instead of an int.
        /// </summary>
        bool Alterar(IVendaCarteira vc, List<IVendaCarteiraObra> vco, List<IVendaCarteiraCap> vcc, List<IVendaCarteiraParcela> vcp, List<IVendaCarteiraReceberRecebida> vcr, IVendaCarteiraFIDC vcf, bool excluir);

        List<IVendaCarteira> BuscarVendaCarteira(bool buscaHistorico);

        List<IVendaCarteiraObra> BuscarVendaCarteiraObra(int vc);

        List<IVendaCarteiraParcela> BuscarVendaCarteiraParcela(int vc);
        
        List<IVendaCarteiraCap> BuscarVendaCarteiraCap(int vc);

        List<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebida(int vc, bool excluida);

        List<IVendaCarteiraVenda> BuscarVendaCarteiraVenda(int vc);

        /// <summary>
        /// numParcela and numParcelaGeral may be omitted, but every filter before them is required.
        /// Defaults declared on an interface apply only to calls made through the interface type;
        /// an implementing class may declare other defaults for direct calls.
        /// </summary>
        List<IContasReceberFiltro> BuscarParcelasAReceber(string chaveEmpresaObra, string[] caps, string[] tipos, DateTime inicio, DateTime fim,
                    DateTime venda, DateTime contrato, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null);

        void Aprovar(IVendaCarteira vc);

        /// <summary>
        /// When vcprocEntity is omitted, the implementation receives null, not an empty list.
        /// </summary>
        void Desaprovar(IVendaCarteira vc, List<IVendaCarteiraProcPag> vcprocEntity = null);

        /// <summary>
        /// The result is nullable, so callers must handle a missing value separately from a zero
        /// amount.
        /// </summary>
        decimal? CalculaValorVendaCarteira(int id_vc);

        /// <summary>
        /// Both the input and the result are lists of int ids, the same type that Deletar accepts.
        /// </summary>
        List<int> MontarListaExcluir(List<int> id_vcs);

        /// <summary>
        /// aguardaAprovacao is true when the caller leaves it out.
        /// </summary>
        void AlterarVendaCarteiraCessaoDeDireito(short empresa, string obra, int numVend, int numVendNova, bool aguardaAprovacao = true);

        void AlterarVendaCarteiraDevolucaoParcial(short empresa, string obra, int numVend, int numParc, int numParcGer, int numParcNova, int numParcGerNova,
                                                    string tipo, decimal valorDevolvido);

        void AlterarVendaCarteiraRecebimentoParcial(short empresa, string obra, int numVend, int numParc, int numParcGer, int numParcNova, int numParcGerNova,
                                                    string tipo, decimal valorRecebido, string novoTipoParc);

        List<IVendaCarteiraPopUpDto> BuscarObrasEmVenda();

        List<IVendaCarteiraPopUpDto> BuscarCapEmVenda(string empresaObra);

        List<IVendaCarteiraPopUpDto> BuscarTipoParcelaEmVenda(string empresaObra);

        List<IVendaCarteiraPopUpDto> BuscarModeloCap(short empresa);

        List<IVendaCarteiraEvento> BuscarVendaCarteiraEvento(int id);

        void GravarVendaCarteiraEvento(IVendaCarteiraEvento evento);
        void AtualizarVendaCarteiraEvento(IVendaCarteiraEvento evento);

        bool ConsultarArquivoRetorno(int contrato);

        bool ConsultarEventoComArquivoProcessado(int id);

        /// <summary>
        /// unitOfWork is typed as object and defaults to null, so any value compiles, and this
        /// contract does not fix the runtime type it must have.
        /// </summary>
        void AlterarVendaCarteiraRenegociacaoContrato(short empresa, string obra, int numVend, int numVhist, object unitOfWork = null);
        void AlterarVendaCarteiraDistrato(short empresa, string obra, int numVend, byte manutencao);

        bool BuscarSeExisteVendaCarteiraReceberRecebida(short empresa, string obra, int numVenda, int numParc, int numParcGer, string tipo);

        /// <summary>
        /// VendaEmVendaCarteira and ParcelaEmVendaCarteira take the same chaveParcela string; the
        /// first returns a bool and the second returns an int.
        /// </summary>
        bool VendaEmVendaCarteira(string chaveParcela);

        int ParcelaEmVendaCarteira(string chaveParcela);

        void InserirVendaCarteiraVenda(IVendaCarteiraVenda vcv);

        bool DeletarVendaCarteiraVenda(List<int> id_vcvs);

        List<IVendaCarteiraReceberRecebidaFiltro> BuscarVendaCarteiraReceberRecebidaFiltro(int vc);

        List<IDepartamentoOperacoesBancarias> BuscarDadosInstituicoesOperacoesBancarias();

        IVendaCarteiraFIDC BuscarVendaCarteiraFIDC(int vc);

        /// <summary>
        /// CriarTabelaparcelasImportadas, InserirParcelasImportadas and
        /// ExcluirTabelaParcelasImportadasExcel take no table argument, so the implementation
        /// decides which table they act on.
        /// </summary>
        void InserirParcelasImportadas(List<IVendaCarteiraImportExcel> listaParcelas);

        void ExcluirTabelaParcelasImportadasExcel();

        /// <summary>
        /// A usuario string is passed along with the date range and narrows the query further.
        /// </summary>
        List<IContasReceberFiltro> ConsultarContasReceberImportacaoVendaCarteiraPorPeriodo(DateTime inicio, DateTime fim, string usuario);

        void CriarTabelaparcelasImportadas();
    }
}
