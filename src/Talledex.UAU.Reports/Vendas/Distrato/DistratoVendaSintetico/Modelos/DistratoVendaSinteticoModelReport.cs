/*
 * Groups the four parts of the synthetic sale cancellation report: correction settings, header,
 * the list of cancellation rows and installment status values. The parameterless constructor fills
 * every part with a new empty instance, so a caller can set fields straight away without null
 * checks, while the other constructor stores the given references as they are.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVendaSintetico.Modelos
{
    public class DistratoVendaSinteticoModelReport
    {
        public DadosCorrecaoDetailModelReport DadosCorrecao { get; set; }
        public DadosCabecalhoDetailModelReport DadosCabecalho { get; set; }
        public ICollection<DistratoVendaSinteticoDetailModelReport> DadosDistrato { get; set; }
        public StatusParcelasDetailModelReport StatusParcelas { get; set; }

        public DistratoVendaSinteticoModelReport()
        {
            DadosCorrecao = new DadosCorrecaoDetailModelReport();
            DadosCabecalho = new DadosCabecalhoDetailModelReport();
            // A List backs the collection so rows can be added at once.
            DadosDistrato = new List<DistratoVendaSinteticoDetailModelReport>();
            StatusParcelas = new StatusParcelasDetailModelReport();
        }

        /// <summary>
        /// Arguments are stored unchecked, so passing null leaves that part null.
        /// </summary>
        public DistratoVendaSinteticoModelReport(DadosCorrecaoDetailModelReport dadosCorrecao,
                                          DadosCabecalhoDetailModelReport dadosCabecalho,
                                          List<DistratoVendaSinteticoDetailModelReport> dadosDistrato,
                                          StatusParcelasDetailModelReport statusParcelas)
        {
            DadosCorrecao = dadosCorrecao;
            DadosCabecalho = dadosCabecalho;
            DadosDistrato = dadosDistrato;
            StatusParcelas = statusParcelas;
        }
    }
}
