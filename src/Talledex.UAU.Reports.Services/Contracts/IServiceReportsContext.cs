/*
 * Creates a report object from a report class name; disposable.
 */
using System;

namespace Talledex.UAU.Reports.Services.Contracts
{
    public interface IServiceReportsContext : IDisposable
    {
        IServiceReportsCore CreateReports(string nameClassReport);
    }
}
