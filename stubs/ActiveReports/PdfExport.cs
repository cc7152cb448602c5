// Stand-in for the report engine's PDF export: writes a run's pages as a small, valid PDF
// (Helvetica / Helvetica-Bold text, WinAnsi encoding, grey boxes for shapes, uncompressed
// content streams) in the PDF version asked for.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using DataDynamics.ActiveReports.Document;

namespace DataDynamics.ActiveReports.Export.Pdf
{
    public enum PdfVersion
    {
        Pdf13,
        Pdf14
    }

    public class PdfExport
    {
        public PdfVersion Version { get; set; } = PdfVersion.Pdf14;

        /// <summary>Writes document as PDF to stream (left open).</summary>
        public void Export(global::DataDynamics.ActiveReports.Document.Document document, Stream stream)
        {
            List<ReportPage> pages = new List<ReportPage>(document.Pages);
            if (pages.Count == 0) pages.Add(new ReportPage());

            PdfWriter w = new PdfWriter(stream);
            w.Raw(Version == PdfVersion.Pdf13 ? "%PDF-1.3\n" : "%PDF-1.4\n");
            w.Bytes(new byte[] { (byte)'%', 0xE2, 0xE3, 0xCF, 0xD3, (byte)'\n' });

            int firstPage = 5;   // 1 catalog, 2 page tree, 3 and 4 fonts, then page + content per page
            StringBuilder kids = new StringBuilder();
            for (int i = 0; i < pages.Count; i++)
                kids.Append(firstPage + 2 * i).Append(" 0 R ");

            w.Object(1, "<< /Type /Catalog /Pages 2 0 R >>");
            w.Object(2, "<< /Type /Pages /Kids [ " + kids + "] /Count " + pages.Count + " >>");
            // Only the two standard Type1 fonts are named and none is embedded, so any character
            // outside WinAnsi prints as '?' (see Escape); the real export can embed the fonts the
            // report uses.
            w.Object(3, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>");
            w.Object(4, "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica-Bold /Encoding /WinAnsiEncoding >>");
            for (int i = 0; i < pages.Count; i++)
            {
                ReportPage p = pages[i];
                int pageObj = firstPage + 2 * i, contentObj = pageObj + 1;
                w.Object(pageObj, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " + Num(p.Width) + " " + Num(p.Height) +
                    "] /Resources << /Font << /F1 3 0 R /F2 4 0 R >> >> /Contents " + contentObj + " 0 R >>");
                byte[] content = Content(p);
                w.StreamObject(contentObj, content);
            }
            w.Finish(1);
        }

        private static byte[] Content(ReportPage p)
        {
            MemoryStream ms = new MemoryStream();
            foreach (PageItem item in p.Items)
            {
                string op;
                if (item.Text == null)
                    op = "q 0.9 g " + Num(item.X) + " " + Num(item.Y) + " " + Num(item.W) + " " + Num(item.H) + " re f Q\n";
                else
                    op = "BT /" + (item.Bold ? "F2 " : "F1 ") + Num(item.Size) + " Tf " + Num(item.X) + " " + Num(item.Y) +
                        " Td (" + Escape(item.Text) + ") Tj ET\n";
                byte[] b = Encoding.ASCII.GetBytes(op);
                ms.Write(b, 0, b.Length);
            }
            return ms.ToArray();
        }

        private static string Num(float v)
        {
            return v.ToString("0.##", CultureInfo.InvariantCulture);
        }

        // WinAnsi codes 0x80-0x9F (0 = unused code).
        private const string WinAnsi80 = "\u20AC\0\u201A\u0192\u201E\u2026\u2020\u2021\u02C6\u2030\u0160\u2039\u0152\0\u017D\0" +
                                         "\0\u2018\u2019\u201C\u201D\u2022\u2013\u2014\u02DC\u2122\u0161\u203A\u0153\0\u017E\u0178";

        /// <summary>A PDF literal string body in WinAnsi; bytes above 127 as octal escapes.</summary>
        private static string Escape(string text)
        {
            StringBuilder sb = new StringBuilder();
            foreach (char ch in text)
            {
                int code;
                if (ch < 32) code = ' ';
                else if (ch < 128 || (ch >= 0xA0 && ch <= 0xFF)) code = ch;
                else
                {
                    int i = ch == '\0' ? -1 : WinAnsi80.IndexOf(ch);
                    code = i >= 0 ? 0x80 + i : '?';
                }
                if (code == '(' || code == ')' || code == '\\') sb.Append('\\').Append((char)code);
                else if (code >= 128) sb.Append('\\').Append(Convert.ToString(code, 8).PadLeft(3, '0'));
                else sb.Append((char)code);
            }
            return sb.ToString();
        }

        /// <summary>Writes numbered objects and remembers their offsets for the xref table.</summary>
        private class PdfWriter
        {
            private readonly Stream stream;
            private readonly SortedDictionary<int, long> offsets = new SortedDictionary<int, long>();
            private long written;

            public PdfWriter(Stream stream)
            {
                this.stream = stream;
            }

            public void Bytes(byte[] b)
            {
                stream.Write(b, 0, b.Length);
                written += b.Length;
            }

            public void Raw(string s) { Bytes(Encoding.ASCII.GetBytes(s)); }

            public void Object(int number, string body)
            {
                offsets[number] = written;
                Raw(number + " 0 obj\n" + body + "\nendobj\n");
            }

            public void StreamObject(int number, byte[] data)
            {
                offsets[number] = written;
                Raw(number + " 0 obj\n<< /Length " + data.Length + " >>\nstream\n");
                Bytes(data);
                Raw("\nendstream\nendobj\n");
            }

            public void Finish(int root)
            {
                long xref = written;
                int size = offsets.Count + 1;
                StringBuilder sb = new StringBuilder();
                sb.Append("xref\n0 ").Append(size).Append('\n');
                sb.Append("0000000000 65535 f \n");
                for (int i = 1; i < size; i++)
                    sb.Append(offsets[i].ToString("D10", CultureInfo.InvariantCulture)).Append(" 00000 n \n");
                sb.Append("trailer\n<< /Size ").Append(size).Append(" /Root ").Append(root).Append(" 0 R >>\n");
                sb.Append("startxref\n").Append(xref).Append("\n%%EOF\n");
                Raw(sb.ToString());
            }
        }
    }
}
