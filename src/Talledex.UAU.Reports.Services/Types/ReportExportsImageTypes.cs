/*
 * Image formats for report export, each with a fixed explicit number.
 */
namespace Talledex.UAU.Reports.Services.Types
{
    public enum ReportExportsImageTypes
    {
        Bmp = 0,
        Emf = 1,
        Wmf = 2,
        Gif = 3,
        Jpeg = 4,
        Png = 5,
        Tiff = 6
    }
}
