/*
 * Declares the data operations behind financing correction. They read sales and their correction
 * parameters, keep a history of those parameters, maintain the generation configuration with its
 * excluded collection statuses, and add generated financing parcels to receivables. Sales are
 * keyed by empresa, obra and numVenda, often with a parcel-type string.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System;
    using System.Collections.Generic;

    public interface ICorrecaoDeFinanciamentoService
    {
        IEnumerable<IParcelas> ConsultarParcelasCorrecaoFinanciamento();

        /// <summary>
        /// Takes companies and parcel types as text lists. VendasAtualizadasSim and
        /// VendasAtualizadasNao are separate flags, so both can be set at once.
        /// </summary>
        IEnumerable<IVendasCorrecaoDeFinanciamentoDTO> ConsultarVendas(
            string EmpresasSelecionadas,
            DateTime DataInicial,
            DateTime DataFinal,
            string TiposParcelaSelecionadas,
            bool VendasAtualizadasSim,
            bool VendasAtualizadasNao);

        /// <summary>
        /// CodigoEmpresa is an int here, while the per-sale members below take empresa as a short.
        /// </summary>
        IEnumerable<IParametrosCorrecaoDeFinanciamentoDTO> ConsultarParametrosCorrecaoFinanciamento(
            int CodigoEmpresa,
            string CodigoObra,
            int CodigoVenda,
            string TipoParcela,
            bool Historico,
            bool parametrosEspecificos);

        bool VerificarAtualizacaoVenda(short empresa, string obra, int numVenda, string tipoParcela);
        void AdicionarParametrosVenda(IVendasCorrecaoDeFinanciamentoDTO venda, string tipoParcela);
        void RemoverParametrosParcela(IVendasCorrecaoDeFinanciamentoDTO venda, string tipoParcela);

        IEnumerable<IIndices> ConsultarIndices();

        /// <summary>
        /// parametros is an int here, unlike AtualizarParametroAtual, which takes the full DTO.
        /// </summary>
        void IncluirHistoricoParametros(int parametros, short empresa, string obra, int numVenda, string parcela);

        void AtualizarParametroAtual(
            IParametrosCorrecaoDeFinanciamentoDTO parametros,
            short empresa,
            string obra,
            int numVenda,
            string parcela);

        IEnumerable<IParcelasFinanciamentoGeradasDto> ConsultarParcelasGeradas(
           string EmpresasSelecionadas,
            DateTime DataInicial,
            DateTime DataFinal,
            bool apenasAReceber);

        IParametroParcelaFinanciamento ConsultarConfiguracaoGeracao();

        IEnumerable<ICustasTipo> ConsultarTiposCustas();
        IEnumerable<IStatusCobranca> ConsultarStatusCobranca();

        IEnumerable<IStatusCobranca> ConsultarListaStatusCobranca();

        IParametroParcelaFinanciamento AdicionarParametros(IParametroParcelaFinanciamento parametro);

        void AdicionarStatuscobranca(int codigoConfig, int IdStatusCobranca);
        /// <summary>
        /// Neither exclusion member takes arguments, so nothing in their signatures narrows what
        /// they remove.
        /// </summary>
        void ExcluirParametros();
        void ExcluirParametrosStatuscobranca();

        IEnumerable<IParametroVendaFinanciamento> ConsultarParametrosDeCalculos();

        IEnumerable<IParametroStatusCobrancaExcluida> StatusCobrancaDesconsiderados();

        string ConsultaStatusCobranca(IParametroVendaFinanciamento parametro);

        IEnumerable<IParcelaCorrecaoDeFinanciamentoDto> BuscarParcelasFinanciamento();

        void AdicionarParcelaContasReceber(IParcelaCorrecaoDeFinanciamentoDto parcela);

        /// <summary>
        /// Besides the parcel, records the usuario, the parameter number, the financing amount as a
        /// double and the calculation date.
        /// </summary>
        void AdicionarParcelaParcFinGerada(IParcelaCorrecaoDeFinanciamentoDto parcela, string usuario, int numParam, double valorFinanciamento, DateTime dataCalculo);

        int ConsultarNumParcGer(short empresa, string obra, int venda);

        IParametroCobranca ConsultarPadraoDeCobrancaDaObra(short empresa, string obra);

        bool VerificarSeParcelaJaFoiGerada(short empresa, string obra, int numVenda, string tipoParcela, DateTime dataCalculo);

        /// <summary>
        /// Returns a List of dates for one sale rather than a single value.
        /// </summary>
        List<DateTime> ListarUltimaDataCompetenciaGeradaNaVenda(short empresa, string obra, int numVenda);
    }
}
