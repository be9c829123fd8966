/*
 * Declares the data-access contract for profit distribution records. Five generic members insert,
 * update and delete objects of any reference type. Typed queries and deletes cover the
 * distribution record, its composition rows with their obra, cap, category and partner children,
 * and the generated distributions with their value breakdowns. A lookup by a single int key
 * returns one entity, while child lookups return sequences. The Busca members fill selection lists
 * with IVendaCarteiraPopUpDto items, filtered by company and user name or by one chaveEmpresaObra
 * string.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IDistribuicaoLucroService
    {
        /// <summary>
        /// InserirUnico is the only write member here that returns a value, a long. The class
        /// constraint on all five generic members rules out value types for T.
        /// </summary>
        long InserirUnico<T>(T obj) where T : class;
        void AtualizaUnico<T>(T obj) where T : class;
        /// <summary>
        /// InserirLista and ExcluirLista take an array of T, so one call handles many objects, but
        /// all of them must share a single type.
        /// </summary>
        void InserirLista<T>(T[] obj) where T : class;
        void ExcluirUnico<T>(T obj) where T : class;
        void ExcluirLista<T>(T[] obj) where T : class;
        /// <summary>
        /// ConsultarDistribuicaoLucro has two overloads. One looks up by an int key; the other by
        /// contract type, company and a nullable numContrato. Here tipoContrato is an int, while
        /// ConsultarSocioDaDistribuicao and the list form of ConsultarDistribuicaoLucroGerada take
        /// it as a byte.
        /// </summary>
        IDistribuicaoLucro ConsultarDistribuicaoLucro(int id_dl);
        IDistribuicaoLucro ConsultarDistribuicaoLucro(int tipoContrato, short empresa, int? numContrato);
        /// <summary>
        /// Each Deletar member takes a List&lt;int&gt; whose parameter name matches the single key
        /// of the Consultar member it pairs with, so several keys are removed in one call.
        /// </summary>
        void DeletarDistribuicaoLucro(List<int> id_dl);
        /// <summary>
        /// The Obra, Cap, Categoria and Socio lookups that follow all take a key beginning with
        /// iddlc, unlike the iddl key used here.
        /// </summary>
        IEnumerable<IDistribuicaoLucroComposicao> ConsultarDistribuicaoLucroComposicao(int iddl_dlc);
        void DeletarDistribuicaoLucroComposicao(List<int> iddl_dlc);
        IEnumerable<IDistribuicaoLucroComposicaoObra> ConsultarDistribuicaoLucroComposicaoObra(int iddlc_dlco);
        void DeletarDistribuicaoLucroComposicaoObra(List<int> iddlc_dlco);
        IEnumerable<IDistribuicaoLucroComposicaoCap> ConsultarDistribuicaoLucroComposicaoCap(int iddlc_dlccp);
        void DeletarDistribuicaoLucroComposicaoCap(List<int> iddlc_dlccp);
        IEnumerable<IDistribuicaoLucroComposicaoCategoria> ConsultarDistribuicaoLucroComposicaoCategoria(int iddlc_dlcc);
        void DeletarDistribuicaoLucroComposicaoCategoria(List<int> iddlc_dlcc);
        IEnumerable<IDistribuicaoLucroComposicaoSocio> ConsultarDistribuicaoLucroComposicaoSocio(int iddlc_dlcs);
        void DeletarDistribuicaoLucroComposicaoSocio(List<int> iddlc_dlcs);
        IEnumerable<IVendaCarteiraPopUpDto> ConsultarSocioDaDistribuicao(List<short> empresas, byte tipoContrato);
        /// <summary>
        /// ConsultarDistribuicaoLucroGerada has two overloads: the list form filters by a byte
        /// contract type and a list of companies, and the int form returns one record by id_dlg.
        /// The ComFiltroSocio variant adds partner types as strings and a byte payment status.
        /// </summary>
        IEnumerable<IDistribuicaoLucroGerada> ConsultarDistribuicaoLucroGerada(byte tipoContrato, List<short> empresas);
        IDistribuicaoLucroGerada ConsultarDistribuicaoLucroGerada(int id_dlg);
        IEnumerable<IDistribuicaoLucroGerada> ConsultarDistribuicaoLucroGeradaComFiltroSocio(int tipoContrato, List<short> empresas, List<string> socioTipo, byte statusPagamento);
        /// <summary>
        /// Returns a single record for a window given by a start and an end DateTime; numContrato
        /// is nullable here, as in ConsultarDistribuicaoLucro.
        /// </summary>
        IDistribuicaoLucroGerada ConsultarDistribuicaoLucroGeradaPorPeriodo(int tipoContrato, int? numContrato, short empresa, System.DateTime dataInicio, System.DateTime dataFim);
        IEnumerable<IDistribuicaoLucroGeradaValor> ConsultarDistribuicaoLucroGeradaValor(int iddlg_dlcv);
        /// <summary>
        /// Takes the same key as ConsultarDistribuicaoLucroGeradaValor but returns one decimal
        /// instead of the rows.
        /// </summary>
        decimal ConsultarValorDistribuicaoLucroGeradaValor(int iddlg_dlcv);
        IEnumerable<IDistribuicaoLucroGeradaValorControleFin> ConsultarDistribuicaoLucroGeradaValorControleFin(int iddlgv_dlgvp);
        /// <summary>
        /// The search members take company, obras, a date range, bank and account, and return the
        /// same entity type as the matching lookup by key. They differ in their extra int selector
        /// (EntSai, tipoData or receitaDespesa) and in whether cap and category lists are passed.
        /// </summary>
        IEnumerable<IDistribuicaoLucroGeradaValorControleFin> ConsultarControleFinanceiro(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int EntSai, List<string> caps, List<string> categorias, int banco, string conta);
        /// <summary>
        /// DespSocio has only the lookup by key and no matching search member.
        /// </summary>
        IEnumerable<IDistribuicaoLucroGeradaValorDespSocio> ConsultarDistribuicaoLucroGeradaValorDespSocio(int iddlgv_dlgvp);
        IEnumerable<IDistribuicaoLucroGeradaValorDistrato> ConsultarDistribuicaoLucroGeradaValorDistrato(int iddlgv_dlgvp);
        /// <summary>
        /// The Distrato search takes no extra selector and no cap or category lists.
        /// </summary>
        IEnumerable<IDistribuicaoLucroGeradaValorDistrato> ConsultarDistrato(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int banco, string conta);
        IEnumerable<IDistribuicaoLucroGeradaValorProcesso> ConsultarDistribuicaoLucroGeradaValorProcesso(int iddlgv_dlgvp);
        IEnumerable<IDistribuicaoLucroGeradaValorProcesso> ConsultarProcesso(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta);
        IEnumerable<IDistribuicaoLucroGeradaValorRecebePgtoDiv> ConsultarDistribuicaoLucroGeradaValorRecebePgtoDiv(int iddlgv_dlgvp);
        IEnumerable<IDistribuicaoLucroGeradaValorRecebePgtoDiv> ConsultarRecebePgtoDiv(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta);
        IEnumerable<IDistribuicaoLucroGeradaValorTransfBco> ConsultarDistribuicaoLucroGeradaValorTransfBco(int iddlgv_dlgvp);
        IEnumerable<IDistribuicaoLucroGeradaValorTransfBco> ConsultarTransfBco(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int receitaDespesa, List<string> caps, List<string> categorias, int banco, string conta);
        IEnumerable<IDistribuicaoLucroGeradaSocio> ConsultarDistribuicaoLucroGeradaSocio(int id_dlg);
        /// <summary>
        /// Looks up by company and contract number rather than by a generated-distribution key, and
        /// numeroContrato is a plain int here, not nullable.
        /// </summary>
        IEnumerable<IDistribuicaoLucroGeradaSocio> ConsultarUltimaPercDistribuicaoLucroGeradaSocio(short empresa, int numeroContrato);
        /// <summary>
        /// The obra lookups take a company plus a user name. Only BuscaObrasControleFinanceiro also
        /// takes an int tipo, as do the ControleFinanceiro category and cap lookups below.
        /// </summary>
        IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasControleFinanceiro(short empresa, int tipo, string usuario);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasProcessoPagamento(short empresa, string usuario);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasTransferenciaBancariaReceita(short empresa, string usuario);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasTransferenciaBancariaDespesa(short empresa, string usuario);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasDistrato(short empresa, string usuario);
        /// <summary>
        /// The category and cap lookups take a single chaveEmpresaObra string instead of separate
        /// company and obra values.
        /// </summary>
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasRecebimento(string chaveEmpresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasControleFinanceiro(string chaveEmpresaObra, int tipo);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasProcessoPagamento(string chaveEmpresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasTrasferenciaBancariaReceita(string chaveEmpresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasTrasferenciaBancariaDespesa(string chaveEmpresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCapControleFinanceiro(string chaveEmpresaObra, int tipo);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCapProcessoPagamento(string chaveEmpresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCapTrasferenciaBancariaReceita(string chaveEmpresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCapTrasferenciaBancariaDespesa(string chaveEmpresaObra);
        /// <summary>
        /// Two parameterless lookups that return company lists.
        /// </summary>
        IEnumerable<IVendaCarteiraPopUpDto> BuscarEmpresasComDistribuicaoSocial();
        IEnumerable<IVendaCarteiraPopUpDto> BuscarEmpresasComDistribuicaoEspecial();
    }
}
