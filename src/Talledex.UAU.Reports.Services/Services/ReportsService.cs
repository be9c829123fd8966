/*
 * Handles each report request by asking a per-thread report context for a report object by name.
 * It then loads the parameters and exports or prints the report, or passes it to a view. Export
 * and print calls dispose the report when they finish, whether they succeed or throw, and then
 * force a garbage collection. Viewing leaves the report alive for the view. The context and the
 * view are created lazily through FabricaServicos and cached in thread-static fields, so all
 * instances on one thread share them.
 */
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Reports.Services.Contracts;
using Talledex.UAU.Reports.Services.Types;
using System.IO;
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

namespace Talledex.UAU.Reports.Services.Services
{
    internal class ReportsService : IServiceReportsApi, IServiceReports, IDisposable, IServiceReportsDesktop
    {
        /// <summary>
        /// ThreadStatic gives each thread its own copy. The field starts null on every new thread,
        /// so the getter creates one view per thread.
        /// </summary>
        [field: ThreadStatic]
        private static IServiceReportsMvvmControl valueReportsView;

        private static IServiceReportsMvvmControl ReportsView
        {
            get
            {
                if (valueReportsView == null)
                {
                    valueReportsView = FabricaServicos.CriarInstanciaObjeto<IServiceReportsMvvmControl>();
                }

                return valueReportsView;
            }
        }

        /// <summary>
        /// Every ReportsService on a thread shares this context. Dispose on any one of them
        /// disposes and clears it for all, and the next access creates a new one.
        /// </summary>
        [field: ThreadStatic]
        private static IServiceReportsContext valueReportsContext;

        private IServiceReportsContext ReportsContext
        {
            get
            {
                if (valueReportsContext == null)
                {
                    valueReportsContext = FabricaServicos.CriarInstanciaObjeto<IServiceReportsContext>();
                }

                return valueReportsContext;
            }
        }


        public string ExportarBase64(string nomeRelatorio, ReportExportsTypes tipo, Dictionary<string, object> parametros)
        {
            var stream = ExportarStream(nomeRelatorio, tipo, parametros);
            // ToArray copies the whole buffer whatever the Position is. Each 3 bytes become 4
            // Base64 characters, so a 10-byte stream gives 16 characters.
            return Convert.ToBase64String(stream.ToArray());
        }

        public string ExportarImagemBase64(string nomeRelatorio, ReportExportsImageTypes extensao, Dictionary<string, object> parametros)
        {
            var stream = ExportarImagemStream(nomeRelatorio, extensao, parametros);
            return Convert.ToBase64String(stream.ToArray());
        }

        public MemoryStream ExportarImagemStream(string nomeRelatorio, ReportExportsImageTypes extensao, Dictionary<string, object> parametros)
        {
            IServiceReportsCore report = null;

            try
            {
                report = ReportsContext.CreateReports(nomeRelatorio);
                report.Carregar(parametros);
                // The stream is produced before the finally block runs, so it is still returned
                // even though the report that built it is disposed afterwards.
                return report.ExportarEmImagem(extensao);

            }
            finally
            {
                report?.Dispose();
                GC.Collect();
            }

        }

        public MemoryStream ExportarStream(string nomeRelatorio, ReportExportsTypes tipo, Dictionary<string, object> parametros)
        {

            IServiceReportsCore report = null;

            try
            {
                report = ReportsContext.CreateReports(nomeRelatorio);
                report.Carregar(parametros);
                return report.ExportarEm(tipo);
            }
            finally
            {
                report?.Dispose();
                GC.Collect();
            }
        }

        public void ImprimirRelatorio(string nomeRelatorio, Dictionary<string, object> parametros)
        {
            IServiceReportsCore report = null;

            try
            {
                report = ReportsContext.CreateReports(nomeRelatorio);
                report.Carregar(parametros);
                report.Imprimir();
            }
            finally
            {
                report?.Dispose();
                GC.Collect();
            }
        }

        public void VisualizarRelatorio(string nomeRelatorio, Dictionary<string, object> parametros)
        {
            IServiceReportsCore report = null;

            try
            {
                report = ReportsContext.CreateReports(nomeRelatorio);
                // On success the report is not disposed, because the view receives it and keeps
                // using it. Only a failure disposes it before rethrowing.
                ReportsView.OpenViewReport(report, parametros);
            }
            catch (Exception)
            {
                report?.Dispose();
                throw;
            }
        }

        public void VisualizarRelatorioModal(string nomeRelatorio, Dictionary<string, object> parametros)
        {
            IServiceReportsCore report = null;

            try
            {
                report = ReportsContext.CreateReports(nomeRelatorio);
                ReportsView.OpenViewReportModal(report, parametros);
            }
            catch (Exception)
            {
                throw;
            }
        }


        /// <summary>
        /// Releases only this thread's cached context; the cached view stays in place.
        /// </summary>
        public void Dispose()
        {
            if (valueReportsContext != null)
            {
                valueReportsContext.Dispose();
                valueReportsContext = null;
            }
            GC.SuppressFinalize(this);
            GC.Collect();
        }

    }
}
