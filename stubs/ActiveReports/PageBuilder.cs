// Part of the report-engine stand-in: lays a run's sections out on Letter pages (612 x 792 pt,
// 36 pt margins; a 10 pt line takes 14 pt, so about 50 lines a page).
using System;
using System.Collections.Generic;
using System.Globalization;
using DataDynamics.ActiveReports.Document;

namespace DataDynamics.ActiveReports
{
    internal class PageBuilder
    {
        private const float PageWidth = 612f, PageHeight = 792f, Margin = 36f;

        private readonly ActiveReport report;
        private readonly global::DataDynamics.ActiveReports.Document.Document document;
        private readonly List<Section> headers = new List<Section>(), groupHeaders = new List<Section>(),
            details = new List<Section>(), footers = new List<Section>();
        private ReportPage page;
        private float top;          // next free position, from the top of the page
        private bool pageHasRows;

        public PageBuilder(ActiveReport report, global::DataDynamics.ActiveReports.Document.Document document)
        {
            this.report = report;
            this.document = document;
            foreach (Section s in report.Sections)
            {
                if (s is PageHeader) headers.Add(s);
                else if (s is GroupHeader) groupHeaders.Add(s);
                else if (s is Detail) details.Add(s);
                else if (s is PageFooter) footers.Add(s);
            }
        }

        public void Build(Func<bool> fetch)
        {
            bool hasRow = fetch();
            StartPage();
            // Group headers are printed once here, before the first row, whatever their type or
            // order; the real engine repeats a group header each time the value of its DataField
            // changes, with matching group footers.
            foreach (Section s in groupHeaders) PrintBody(s);
            while (hasRow)
            {
                foreach (Section s in details) PrintBody(s);
                hasRow = fetch();
            }
            EndPage();
        }

        private float FooterHeight()
        {
            float h = 0;
            foreach (Section s in footers) h += Height(s);
            return h;
        }

        private void StartPage()
        {
            page = new ReportPage { Width = PageWidth, Height = PageHeight };
            document.Pages.Add(page);
            top = Margin;
            pageHasRows = false;
            foreach (Section s in headers)
            {
                Prepare(s);
                Place(s, top);
                top += Height(s);
            }
        }

        private void EndPage()
        {
            float y = PageHeight - Margin - FooterHeight();
            foreach (Section s in footers)
            {
                Prepare(s);
                Place(s, y);
                y += Height(s);
            }
        }

        private void PrintBody(Section s)
        {
            Prepare(s);
            float h = Height(s);
            if (pageHasRows && top + h > PageHeight - Margin - FooterHeight())
            {
                EndPage();
                StartPage();
            }
            Place(s, top);
            top += h;
            pageHasRows = true;
        }

        /// <summary>Gives bound controls the current field values, then raises Format.</summary>
        private void Prepare(Section s)
        {
            foreach (ARControl c in s.Controls)
            {
                if (string.IsNullOrEmpty(c.DataField)) continue;
                Field f = report.Fields[c.DataField];
                if (f != null)
                    c.Text = FormatValue(f.Value, (c as TextBox)?.OutputFormat);
            }
            s.OnFormat();
        }

        private static string FormatValue(object value, string format)
        {
            if (value == null || value is DBNull) return "";
            IFormattable formattable = value as IFormattable;
            if (formattable != null && !string.IsNullOrEmpty(format))
                return formattable.ToString(format, CultureInfo.CurrentCulture);
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        /// <summary>Heights of the section's text lines (line n = tallest font on it + 4 pt).</summary>
        private static float[] LineHeights(Section s)
        {
            int lines = 0;
            foreach (ARControl c in s.Controls)
                if (!(c is Shape)) lines = Math.Max(lines, c.Line + 1);
            float[] heights = new float[lines];
            for (int i = 0; i < lines; i++) heights[i] = 14f;
            bool[] seen = new bool[lines];
            foreach (ARControl c in s.Controls)
            {
                if (c is Shape || c.Line < 0) continue;
                float h = c.FontSize + 4f;
                heights[c.Line] = seen[c.Line] ? Math.Max(heights[c.Line], h) : h;
                seen[c.Line] = true;
            }
            return heights;
        }

        private static float Height(Section s)
        {
            float h = 0;
            foreach (float l in LineHeights(s)) h += l;
            return h;
        }

        private void Place(Section s, float sectionTop)
        {
            float[] heights = LineHeights(s);
            float sectionHeight = 0;
            foreach (float l in heights) sectionHeight += l;
            foreach (ARControl c in s.Controls)
            {
                if (c is Shape)
                {
                    float w = c.Width > 0 ? c.Width : PageWidth - 2 * Margin - c.Left;
                    if (sectionHeight > 0)
                        page.Items.Add(new PageItem { X = Margin + c.Left, Y = PageHeight - sectionTop - sectionHeight, W = w, H = sectionHeight });
                    continue;
                }
                string text = Clip(c.Text ?? "", c.Width, c.FontSize);
                if (text.Length == 0 || c.Line < 0) continue;
                float lineTop = sectionTop;
                for (int i = 0; i < c.Line; i++) lineTop += heights[i];
                page.Items.Add(new PageItem
                {
                    X = Margin + c.Left,
                    Y = PageHeight - lineTop - c.FontSize,
                    Size = c.FontSize,
                    Bold = c.Bold,
                    Text = text
                });
            }
        }

        /// <summary>Cuts text that would run past width (estimated Helvetica widths); width 0 = no limit.</summary>
        private static string Clip(string text, float width, float size)
        {
            // Here text is cut off at the control's width, and line breaks become spaces; the real
            // engine's text boxes can instead wrap onto more lines and grow the section.
            text = text.Replace("\r", "").Replace('\n', ' ').Replace('\t', ' ');
            if (width <= 0) return text;
            float used = 0;
            for (int i = 0; i < text.Length; i++)
            {
                char ch = text[i];
                float em = ch == ' ' ? 0.278f : char.IsUpper(ch) ? 0.68f : char.IsDigit(ch) ? 0.556f : ch == 'm' || ch == 'w' ? 0.8f : 0.5f;
                used += em * size;
                if (used > width) return text.Substring(0, i);
            }
            return text;
        }
    }
}
