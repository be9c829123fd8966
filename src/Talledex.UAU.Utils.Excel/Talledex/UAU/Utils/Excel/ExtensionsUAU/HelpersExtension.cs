/*
 * Finds the last row with a non-null cell between firstCol and lastCol by scanning upward from the
 * worksheet's used-range end; the extended address is unused.
 */
using OfficeOpenXml;
using System.Linq;

namespace Talledex.UAU.Utils.Excel.ExtensionsUAU
{
    public static class HelpersExtension
    {
        public static int LastRowUsed(this ExcelCellAddress value, ExcelWorksheet worksheet, int firstCol, int lastCol)
        {
            var row = worksheet.Dimension?.End.Row ?? 1;
            // Row 1 is never tested, so it is returned when no lower row has a value or Dimension
            // is null.
            while (row >= 2)
            {
                var range = worksheet.Cells[row, firstCol, row, lastCol];
                if (range.Any(c => c.Value != null))
                    break;
                row--;
            }
            return row;
        }
    }
}
