/*
 * Gathers every section of the distrato report into one root object: installment values,
 * discounts, costs, payment installments, sale data, index plans and configuration. One
 * constructor builds empty sections, and the other takes them ready-made.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class DistratoVendaModelReport
    {
        public ValoresParcelaDetailModelReport ValoresParcela { get; set; }

        public ICollection<DescontosDetailModelReport> Descontos { get; set; }

        public ICollection<CustasDetailModelReport> Custas { get; set; }

        public ICollection<ParcPagtoDetailModelReport> ParcPagtos { get; set; }

        public DadosVendaDetailModelReport DadosVenda { get; set; }

        public ICollection<PlanoIdxDetailModelReport> PlanoIdx { get; set; }

        public ConfiguracaoDetailModelReport Configuracao { get; set; }

        /// <summary>
        /// Every section starts non-null and empty, so a report bound to a freshly built instance
        /// finds empty lists rather than null members.
        /// </summary>
        public DistratoVendaModelReport()
        {
            ValoresParcela = new ValoresParcelaDetailModelReport();
            Descontos = new List<DescontosDetailModelReport>();
            Custas = new List<CustasDetailModelReport>();
            ParcPagtos = new List<ParcPagtoDetailModelReport>();
            DadosVenda = new DadosVendaDetailModelReport();
            PlanoIdx = new List<PlanoIdxDetailModelReport>();
            Configuracao = new ConfiguracaoDetailModelReport();
        }

        /// <summary>
        /// Stores the given references as passed, with no null checks. A null argument leaves that
        /// section null, and the caller keeps the same list instances that the model holds.
        /// </summary>
        public DistratoVendaModelReport(ValoresParcelaDetailModelReport valores, List<DescontosDetailModelReport> descontos,
            List<CustasDetailModelReport> custas, List<ParcPagtoDetailModelReport> parcPagtos, DadosVendaDetailModelReport dadosVenda,
            List<PlanoIdxDetailModelReport> planoIdx, ConfiguracaoDetailModelReport configuracao)
        {
            ValoresParcela = valores;
            Descontos = descontos;
            Custas = custas;
            ParcPagtos = parcPagtos;
            DadosVenda = dadosVenda;
            PlanoIdx = planoIdx;
            Configuracao = configuracao;
        }
    }
}
