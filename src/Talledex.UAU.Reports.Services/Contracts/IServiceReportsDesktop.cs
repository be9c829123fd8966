/*
 * Adds on-screen viewing and printing to report export, each chosen by report name and given a
 * parameter dictionary.
 */
using Talledex.UAU.Reports.Services.Contracts;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Services.Contracts
{
    public interface IServiceReportsDesktop : IServiceReports, IDisposable
    {
        void VisualizarRelatorio(string nomeRelatorio, Dictionary<string, object> parametros);

        void ImprimirRelatorio(string nomeRelatorio, Dictionary<string, object> parametros);

    }
}
