/*
 * Opens a report object in a view, either non-modally or modally, passing the parameter dictionary
 * along.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Services.Contracts
{
    public interface IServiceReportsMvvmControl
    {
        void OpenViewReport(object report, Dictionary<string, object> parameters);

        void OpenViewReportModal(object report, Dictionary<string, object> parameters);

    }

}
