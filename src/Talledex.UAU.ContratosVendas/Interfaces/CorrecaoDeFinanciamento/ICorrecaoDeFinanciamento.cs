/*
 * Declares the financing-correction workflow: find installments and sales by companies, period and
 * installment types, read and save per-sale correction parameters, maintain the generation
 * settings and status list, and generate the calculated installments.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.Interfaces.CorrecaoDeFinanciamento
{
    public interface ICorrecaoDeFinanciamento
    {
        IEnumerable<IParcelas> ConsultarParcelasCorrecaoFinanciamento();

        /// <summary>
        /// Companies and installment types arrive as single strings rather than lists, and two
        /// separate bools are passed rather than one three-way value.
        /// </summary>
        List<IVendasCorrecaoDeFinanciamentoDTO> ConsultarVendas(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, string TiposParcelaSelecionadas,
            bool VendasAtualizadasSim, bool VendasAtualizadasNao);

        List<IParametrosCorrecaoDeFinanciamentoDTO> ConsultarParametros(int CodigoEmpresa, string CodigoObra, int CodigoVenda,
            string TipoParcela, bool Historico);

        string GravarParametros(List<IVendasCorrecaoDeFinanciamentoDTO> Vendas, string TipoParcela);

        IEnumerable<IIndices> ConsultarIndices();

        void AtualizarParametros(IAtualizarParametrosDto item);

        List<IParcelasFinanciamentoGeradasDto> ConsultarParcelasGeradas(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, int StatusParcela);

        IParametroParcelaFinanciamento ConsultarConfiguracaoGeracao();

        IEnumerable<ICustasTipo> ConsultarTiposCustas();

        IEnumerable<IStatusCobranca> ConsultarStatusCobranca();

        IEnumerable<IStatusCobranca> ConsultarListaStatusCobranca();

        void AtualizarConfiguracaoGeracao(IParametroParcelaFinanciamento parametro, List<IStatusCobranca> statusCobranca);

        /// <summary>
        /// Success comes back as the bool and a text log through the out parameter, which C#
        /// requires the implementation to assign on every normal return.
        /// </summary>
        bool GerarParcelaCalculadaPorParametros(out string log);
    }
}
