/*
 * Joins report export and IDisposable in one contract, adding no members.
 */
using System;

namespace Talledex.UAU.Reports.Services.Contracts
{
    public interface IServiceReportsApi : IServiceReports, IDisposable
    {


    }
}
