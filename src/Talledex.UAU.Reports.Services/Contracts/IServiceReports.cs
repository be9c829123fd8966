/*
 * Exports a report chosen by name, with its parameters given as a name-to-value dictionary, in a
 * document format (ReportExportsTypes) or an image format (ReportExportsImageTypes), returned as a
 * MemoryStream or as a Base64 string.
 */
using Talledex.UAU.Reports.Services.Types;
using System;
using System.Collections.Generic;
using System.IO;

namespace Talledex.UAU.Reports.Services.Contracts
{
    public interface IServiceReports : IDisposable
    {
        MemoryStream ExportarStream(string nomeRelatorio, ReportExportsTypes tipo, Dictionary<string, object> parametros);
        MemoryStream ExportarImagemStream(string nomeRelatorio, ReportExportsImageTypes extensao, Dictionary<string, object> parametros);
        string ExportarBase64(string nomeRelatorio, ReportExportsTypes tipo, Dictionary<string, object> parametros);
        string ExportarImagemBase64(string nomeRelatorio, ReportExportsImageTypes extensao, Dictionary<string, object> parametros);
    }
}
