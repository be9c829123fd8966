/*
 * A single report instance: Carregar takes its parameters, then ExportarEm, ExportarEmImagem or
 * Imprimir produce output, while CodigoEmpresa and TituloReport expose a company code and a title.
 */
using Talledex.UAU.Reports.Services.Types;
using System;
using System.Collections.Generic;
using System.IO;

namespace Talledex.UAU.Reports.Services.Contracts
{
    public interface IServiceReportsCore : IDisposable
    {
        int CodigoEmpresa { get; set; }

        string TituloReport { get; }

        MemoryStream ExportarEm(ReportExportsTypes tipo);

        MemoryStream ExportarEmImagem(ReportExportsImageTypes extension);

        void Imprimir();

        void Carregar(Dictionary<string, object> parametros);

    }
}
