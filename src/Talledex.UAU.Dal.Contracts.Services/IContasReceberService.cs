/*
 * Declares read queries over accounts receivable and related sale-portfolio data, plus one insert
 * for integration sends. Most queries take their company or company/work filter packed into one
 * string (chaves, empresas, empresaObra), while a few take typed keys or a short array. Every
 * portfolio-analysis query (balances, DRE, sales, receivables, received, units, borrowers, indexer
 * plans, SPE) takes the same single empresas string, so one prepared string can feed each of them.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System;
    using System.Collections.Generic;

    public interface IContasReceberService
    {
        IEnumerable<IContasReceber> ConsultarContasReceberPeriodo(string chaves, DateTime dtInicial, DateTime dtFinal);
        /// <summary>
        /// Filters by a caps array and a parcel-type array together. numParcela and numParcelaGeral
        /// default to null for callers that do not narrow to specific parcels.
        /// </summary>
        IEnumerable<IContasReceberFiltro> ConsultarContasReceberPeriodoCapETipo(string chaves, string[] caps, string[] tipoParcelas, DateTime dtInicial, DateTime dtFinal, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null);
        /// <summary>
        /// Takes one array plus a cap flag instead of the two separate arrays of the method above.
        /// The optional parcel-number arrays again default to null.
        /// </summary>
        IEnumerable<IContasReceberFiltro> ConsultarContasReceberPeriodoCapOuTipo(string chaves, string[] tipoParcelasCap, DateTime dtInicial, DateTime dtFinal, bool cap, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null);
        /// <summary>
        /// Takes the full key empresa, obra, numVend, numParc, numParcGer and tipo, and returns a
        /// single item rather than a sequence.
        /// </summary>
        IContasReceber ConsultarContasReceberPorChave(short empresa, int numParc, int numParcGer, int numVend, string obra, string tipo);
        IEnumerable<IContasReceber> ConsultarContasReceberPorEmpresa(short empresa);
        IEnumerable<IContasReceber> ConsultarContasReceberPorListaEmpresa(short[] empresas);
        IEnumerable<IContasReceber> ConsultarContasReceberPorListaEmpresaObra(string chaves);
        IEnumerable<IContasReceber> ConsultarContasReceberEmVendaCarteira(int id_vc);
        IEnumerable<IContasReceber> ConsultarContasReceberEmSecuritizacao(string chaves);
        IEnumerable<IContasReceberFiltro> ConsultarContasReceberParaVendaCarteiraPeriodo(string chaves, DateTime dtInicial, DateTime dtFinal, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasEmVendas(string usuario);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaTipoParcelasEmVendas(string empresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaCapsEmVendas(string empresaObra);
        IEnumerable<IVendaCarteiraPopUpDto> BuscaModeloCap(short Empresa);
        IEnumerable<IVendaCarteiraEvento> BuscarVendaCarteiraEvento(int id);
        IEnumerable<IContasReceber> ConsultarContasReceberPosRenegociacao(short empresa, string obra, int numVend, int numVhist);
        IEnumerable<ISaldoEmpresaBancoContaDTO> ConsultaSaldoContas(string empresas);
        IEnumerable<IDreDto> ConsultarDreAnaliseCarteira(string empresas);
        IEnumerable<IVendasAnaliseCarteiraDTO> ConsultarVendasAnaliseCarteira(string empresas);
        IEnumerable<IVendasReceberDto> ConsultarReceberAnaliseCarteira(string empresas);
        IEnumerable<IRecebidasEmpresaObraDto> ConsultarRecebidasAnaliseCarteira(string empresas);
        IEnumerable<IUnidadesAnaliseCarteiraDTO> ConsultarUnidadesAnaliseCarteira(string empresas);
        IEnumerable<IMutuariosAnaliseCarteiraDTO> ConsultarMutuariosAnaliseCarteira(string empresas);
        IEnumerable<IPlanoIndexadorAnaliseCarteiraDTO> ConsultarPlanoIndexadorAnaliseCarteira(string empresas);
        IEnumerable<ISPEGeralAnaliseCarteiraDTO> ConsultarSPEGeralAnaliseCarteira(string empresas);
        IEnumerable<ISPEPessoaAnaliseCarteiraDTO> ConsultarSPEPessoaAnaliseCarteira(string empresas);
        /// <summary>
        /// Factory for an empty IEnviosIntegracoes to fill in before passing it to
        /// InserirEnviosIntegracoes, which returns a long.
        /// </summary>
        IEnviosIntegracoes CreateNewEnviosIntegracoes();
        long InserirEnviosIntegracoes(IEnviosIntegracoes dados);
        /// <summary>
        /// Unlike the other period queries, takes no chaves filter and narrows by usuario instead.
        /// </summary>
        IEnumerable<IContasReceberFiltro> ConsultarContasReceberImportacaoVendaCarteiraPorPeriodo(DateTime dtInicial, DateTime dtFinal, string usuario);
    }
}
