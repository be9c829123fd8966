// Stands in for GrapeCity ActiveReports' PDF export of a section document.
// With no rendering engine, it writes a valid PDF of one page holding the document's text, one a line.
using System.IO;
using GrapeCity.ActiveReports.Document;

namespace GrapeCity.ActiveReports.Export.Pdf.Section
{
    public class PdfExport
    {
        public void Export(SectionDocument document, Stream stream) => StandIns.PlainPdf.Write(stream, document.Lines);

        public void Export(SectionDocument document, string filePath)
        {
            using (var fs = File.Create(filePath)) Export(document, fs);
        }
    }
}
