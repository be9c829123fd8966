// Stands in for GrapeCity ActiveReports' PDF export of a section document.
// With no rendering engine, it writes a valid PDF of one blank page.
using System.IO;
using System.Text;
using GrapeCity.ActiveReports.Document;

namespace GrapeCity.ActiveReports.Export.Pdf.Section
{
    public class PdfExport
    {
        public void Export(SectionDocument document, Stream stream)
        {
            var body = new StringBuilder("%PDF-1.4\n");
            var offsets = new int[4];
            string[] objects =
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] >>",
            };
            for (int i = 0; i < objects.Length; i++)
            {
                offsets[i] = body.Length;
                body.Append(i + 1).Append(" 0 obj\n").Append(objects[i]).Append("\nendobj\n");
            }
            int xref = body.Length;
            body.Append("xref\n0 4\n0000000000 65535 f \n");
            for (int i = 0; i < objects.Length; i++) body.Append(offsets[i].ToString("D10")).Append(" 00000 n \n");
            body.Append("trailer\n<< /Size 4 /Root 1 0 R >>\nstartxref\n").Append(xref).Append("\n%%EOF\n");
            var bytes = Encoding.ASCII.GetBytes(body.ToString());
            stream.Write(bytes, 0, bytes.Length);
        }

        public void Export(SectionDocument document, string filePath)
        {
            using (var fs = File.Create(filePath)) Export(document, fs);
        }
    }
}
