// Shared by the DevExpress and GrapeCity ActiveReports stand-ins (linked into both projects): the plain PDF their
// exports write, as neither lays out a page.
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace StandIns
{
    // Writes a valid PDF of one page holding the given lines of text, or a blank page: the stand-ins lay nothing out.
    internal static class PlainPdf
    {
        public static void Write(Stream stream, IEnumerable<string> lines = null)
        {
            var text = new StringBuilder("BT /F1 8 Tf 20 820 Td 10 TL\n");
            foreach (var line in lines ?? new string[0])
                text.Append('(').Append(line.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") '\n");
            text.Append("ET");
            var body = new StringBuilder("%PDF-1.4\n");
            string[] objects =
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R /Resources << /Font << /F1 5 0 R >> >> >>",
                "<< /Length " + text.Length + " >>\nstream\n" + text + "\nendstream",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
            };
            var offsets = new int[objects.Length];
            for (int i = 0; i < objects.Length; i++)
            {
                offsets[i] = body.Length;
                body.Append(i + 1).Append(" 0 obj\n").Append(objects[i]).Append("\nendobj\n");
            }
            int xref = body.Length;
            body.Append("xref\n0 ").Append(objects.Length + 1).Append("\n0000000000 65535 f \n");
            foreach (var o in offsets) body.Append(o.ToString("D10")).Append(" 00000 n \n");
            body.Append("trailer\n<< /Size ").Append(objects.Length + 1).Append(" /Root 1 0 R >>\nstartxref\n").Append(xref).Append("\n%%EOF\n");
            var bytes = Encoding.GetEncoding("iso-8859-1").GetBytes(body.ToString());
            stream.Write(bytes, 0, bytes.Length);
        }

        public static void Write(string path)
        {
            using (var fs = File.Create(path)) Write(fs);
        }
    }
}
