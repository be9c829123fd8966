/*
 * Contract for financing-correction operations: lookups of installment types, indices, cost types
 * and collection statuses. It also covers querying and saving sale parameters, listing generated
 * installments, reading and updating the generation configuration, and generating installments.
 * Generic methods let callers choose concrete models constrained to the interfaces in this
 * namespace. Some lookups return IList and others List.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.CorrecaoDeFinanciamento.Interfaces
{
    public interface ICorrecaoDeFinanciamentoService
    {

        IList<T> ConsultarTiposParcelas<T>() where T : class, ITiposParcelasModel;

        /// <summary>
        /// Company and installment-type selections arrive as single strings, and the two bool flags
        /// select updated and not-updated sales independently.
        /// </summary>
        List<T> ConsultarVendas<T>(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, string TiposParcelaSelecionadas, bool VendasAtualizadasSim, bool VendasAtualizadasNao) where T : class, IParametrizacaoModel;

        List<T> ConsultarParametros<T>(int CodigoEmpresa, string CodigoObra, int CodigoVenda, string TipoParcela, bool Historico) where T : class, IParametrosModel;

        /// <summary>
        /// Returns a string result instead of throwing or returning a status code.
        /// </summary>
        String GravarParametros<T>(List<T> Vendas, String TipoParcela) where T : class, IParametrizacaoModel;

        IList<T> ConsultarIndices<T>() where T : class, IIndicesModel;

        void AtualizarParametros<T>(T item) where T : class, IAtualizarParametrosModel;

        List<T> ConsultarParcelasGeradas<T>(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, int StatusParcela) where T : class, IParcelasFinanciamentoGeradasModel;

        T ConsultarConfiguracaoGeracao<T>() where T : class, IConfiguracaoGeracaoModel;

        IList<T> ConsultarCustasTipo<T>() where T : class, ICustasTipoModel;

        IList<T> ConsultarStatusCobranca<T>() where T : class, IStatusCobrancaModel;

        void AtualizarConfiguracaoGeracao<T>(T configuracao) where T : class, IConfiguracaoGeracaoModel;

        /// <summary>
        /// Reports success as a bool and passes back a text log through the out parameter.
        /// </summary>
        bool GerarParcelas(out String log);
    }

}
