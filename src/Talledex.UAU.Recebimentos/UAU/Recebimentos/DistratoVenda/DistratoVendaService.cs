/*
 * Builds parameter dictionaries for three distrato reports and passes them to a desktop report
 * service, which either shows the report or exports it as a Base64 PDF. The public methods come in
 * Gerar and Exportar pairs, one pair per report name. The sintético and analítico pairs first
 * fetch rows through a proxy. When that query returns no visible rows, they get an empty
 * dictionary, and the Exportar methods return an empty string. The plain distrato report runs no
 * query and always receives five parameters.
 */
namespace UAU.Recebimentos.DistratoVenda
{
    using System.Collections.Generic;
    using System.Data;
    using Talledex.UAU.Injector.Clientes;
    using Talledex.UAU.Reports.Services.Contracts;
    using Talledex.UAU.Reports.Services.Types;
    using UAU.Recebimentos.Interfaces;
    using UAU.Recebimentos.Proxy;

    /// <summary>
    /// Classe do serviço para gerar o relatório de distrato de venda
    /// </summary>
    public class DistratoVendaService : IDistratoVendaService
    {
        /// <summary>
        /// Created once per instance by the factory. Only the sintético and analítico builders use
        /// it, to query parcel rows.
        /// </summary>
        private readonly IRelatorioDistratoVendaProxy _proxy;

        public DistratoVendaService() => _proxy = FabricaServicos.CriarInstanciaObjeto<IRelatorioDistratoVendaProxy>();


        /// <summary>
        /// Shows the report on screen. A new report service instance is obtained from the factory
        /// on every call.
        /// </summary>
        public void GerarRelDistratoVenda(short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            IServiceReportsDesktop serviceReports = FabricaServicos.CriarInstanciaObjeto<IServiceReportsDesktop>();
            Dictionary<string, object> parameter = MontarRelDistratoVenda(empresa, obra, numVenda, numVdd, numVhist);

            serviceReports.VisualizarRelatorio("DistratoVendaReport", parameter);
        }

        public string ExportarRelDistratoVenda(short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            IServiceReportsDesktop serviceReports = FabricaServicos.CriarInstanciaObjeto<IServiceReportsDesktop>();
            Dictionary<string, object> parameter = MontarRelDistratoVenda(empresa, obra, numVenda, numVdd, numVhist);
            // MontarRelDistratoVenda always adds five keys, so for this report the count is never
            // zero here.
            if (parameter.Count == 0)
            {
                return string.Empty;
            }

            // The result is the PDF rendered by the report service and encoded as a Base64 string.
            return serviceReports.ExportarBase64("DistratoVendaReport", ReportExportsTypes.Pdf, parameter);
        }

        public void GerarRelDistratoSint(byte tipoConsulta, short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            IServiceReportsDesktop serviceReports = FabricaServicos.CriarInstanciaObjeto<IServiceReportsDesktop>();
            // If the proxy finds no rows, this dictionary is empty, and it is still passed
            // unchanged to VisualizarRelatorio below.
            Dictionary<string, object> parameter = MontarRelDistratoSint(tipoConsulta, empresa, obra, numVenda, numVdd, numVhist);

            serviceReports.VisualizarRelatorio("DistratoVendaSinteticoReport", parameter);
        }

        public string ExportarRelDistratoSint(byte tipoConsulta, short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            IServiceReportsDesktop serviceReports = FabricaServicos.CriarInstanciaObjeto<IServiceReportsDesktop>();
            Dictionary<string, object> parameter = MontarRelDistratoSint(tipoConsulta, empresa, obra, numVenda, numVdd, numVhist);
            // An empty dictionary means the sintético query had no visible rows. In that case an
            // empty string is returned instead of a PDF.
            if (parameter.Count == 0)
            {
                return string.Empty;
            }

            return serviceReports.ExportarBase64("DistratoVendaSinteticoReport", ReportExportsTypes.Pdf, parameter);
        }

        public void GerarRelDistratoAnali(byte tipoConsulta, short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            IServiceReportsDesktop serviceReports = FabricaServicos.CriarInstanciaObjeto<IServiceReportsDesktop>();
            Dictionary<string, object> parameter = MontarRelDistratoAnali(tipoConsulta, empresa, obra, numVenda, numVdd, numVhist);

            serviceReports.VisualizarRelatorio("DistratoVendaAnaliticoReport", parameter);
        }

        public string ExportarRelDistratoAnali(byte tipoConsulta, short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            IServiceReportsDesktop serviceReports = FabricaServicos.CriarInstanciaObjeto<IServiceReportsDesktop>();
            Dictionary<string, object> parameter = MontarRelDistratoAnali(tipoConsulta, empresa, obra, numVenda, numVdd, numVhist);
            // As with the sintético export, no visible analítico rows means no export call and an
            // empty string result.
            if (parameter.Count == 0)
            {
                return string.Empty;
            }

            return serviceReports.ExportarBase64("DistratoVendaAnaliticoReport", ReportExportsTypes.Pdf, parameter);
        }

        /// <summary>
        /// Supplies only the five identifying values. Whatever data the DistratoVendaReport needs
        /// is not passed from here as a table.
        /// </summary>
        private Dictionary<string, object> MontarRelDistratoVenda(short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            Dictionary<string, object> parameters = new Dictionary<string, object>
            {
                { "empresa", empresa },
                { "obra", obra },
                { "numVenda", numVenda },
                { "numVdd", numVdd },
                { "numVhist", numVhist }
            };

            return parameters;
        }

        private Dictionary<string, object> MontarRelDistratoSint(byte tipoConsulta, short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            // tipoConsulta is used only for this query and is not added to the report parameters.
            DataTable dadosParcelasSint = _proxy.ConsultarParcRelSintetico(tipoConsulta, empresa, obra, numVenda, numVdd, numVhist);

            Dictionary<string, object> parameters = new Dictionary<string, object>();

            // DefaultView.Count counts the rows visible through the table's default view, so rows
            // hidden by its filters are not counted. For example, a table with zero rows leaves
            // the dictionary empty.
            if (dadosParcelasSint.DefaultView.Count > 0)
            {
                // The fetched table travels under "dadosDistrato" together with the same five
                // identifying values used by the plain report.
                parameters.Add("dadosDistrato", dadosParcelasSint);
                parameters.Add("empresa", empresa);
                parameters.Add("obra", obra);
                parameters.Add("numVenda", numVenda);
                parameters.Add("numVdd", numVdd);
                parameters.Add("numVhist", numVhist);
            }

            return parameters;
        }

        private Dictionary<string, object> MontarRelDistratoAnali(byte tipoConsulta, short empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            // Mirrors MontarRelDistratoSint. Only the proxy query differs, and the resulting keys
            // are identical.
            DataTable dadosParcelasAnali = _proxy.ConsultarParcRelAnalitico(tipoConsulta, empresa, obra, numVenda, numVdd, numVhist);

            Dictionary<string, object> parameters = new Dictionary<string, object>();

            // Zero visible rows returns an empty dictionary, which the export method turns into an
            // empty string.
            if (dadosParcelasAnali.DefaultView.Count > 0)
            {
                parameters.Add("dadosDistrato", dadosParcelasAnali);
                parameters.Add("empresa", empresa);
                parameters.Add("obra", obra);
                parameters.Add("numVenda", numVenda);
                parameters.Add("numVdd", numVdd);
                parameters.Add("numVhist", numVhist);
            }

            return parameters;
        }
    }
}
