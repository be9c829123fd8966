/*
 * Document formats for report export, each with a fixed explicit number.
 */
namespace Talledex.UAU.Reports.Services.Types
{
    public enum ReportExportsTypes
    {
        Pdf = 0,
        Docx = 1,
        Csv = 2,
        Html = 3,
        Mht = 4,
        Rtf = 5,
        Text = 6,
        Xls = 7,
        Xlsx = 8
    }
}
