// Part of the stand-in for the DevExpress reports (DevExpress.XtraReports.UI): the plain renderer
// behind XtraReport.CreateDocument, and the PrintDocument (XtraReportDocument) that ShowPreview
// and Print use. Units are hundredths of an inch, the unit the report designers use.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Reflection;

namespace DevExpress.XtraReports.UI
{
    public enum XtraReportPageItemKind
    {
        Text,
        Line,
        CheckBox,
        Fill
    }

    /// <summary>One thing drawn on a page: a text, a line, a check box or a filled background.</summary>
    public class XtraReportPageItem
    {
        public XtraReportPageItemKind Kind { get; internal set; }
        public RectangleF Bounds { get; internal set; }
        public string Text { get; internal set; }
        public bool Checked { get; internal set; }
        public XRControl Control { get; internal set; }
        internal Font Font { get; set; }
        internal Color Color { get; set; }
        internal ContentAlignment Alignment { get; set; }
        internal int LineWidth { get; set; }

        internal XtraReportPageItem Offset(float dx, float dy)
        {
            var c = (XtraReportPageItem)MemberwiseClone();
            c.Bounds = new RectangleF(Bounds.X + dx, Bounds.Y + dy, Bounds.Width, Bounds.Height);
            return c;
        }
    }

    public class XtraReportPage
    {
        internal XtraReportPage()
        {
            Items = new List<XtraReportPageItem>();
        }

        public List<XtraReportPageItem> Items { get; }
    }

    /// <summary>The laid-out pages of a report, printable and previewable as any PrintDocument.</summary>
    public class XtraReportDocument : PrintDocument
    {
        private int _next;

        internal XtraReportDocument(XtraReport report)
        {
            Report = report;
            Pages = new List<XtraReportPage>();
            DocumentName = report.GetType().Name;
        }

        public XtraReport Report { get; }
        public List<XtraReportPage> Pages { get; }

        /// <summary>Page size in hundredths of an inch, as laid out (landscape when the report is wide).</summary>
        public Size PageSize { get; internal set; }

        /// <summary>A picture of one page: one pixel per hundredth of an inch, white paper.</summary>
        public Bitmap RenderPage(int index)
        {
            var bmp = new Bitmap(PageSize.Width, PageSize.Height);
            bmp.SetResolution(100, 100);
            using (var g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias;
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
                ReportRenderer.Draw(g, Pages[index]);
            }
            return bmp;
        }

        protected override void OnBeginPrint(PrintEventArgs e)
        {
            base.OnBeginPrint(e);
            _next = 0;
        }

        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            if (_next < Pages.Count) ReportRenderer.Draw(e.Graphics, Pages[_next]);
            _next++;
            e.HasMorePages = _next < Pages.Count;
        }
    }

    internal static class ReportRenderer
    {
        private const int PageWidth = 850;
        private const int PageHeight = 1100;
        private const int MarginSize = 50;
        private static readonly Font DefaultFont = new Font("Arial", 9.75f);

        private sealed class BandOutput
        {
            public float Height;
            public readonly List<XtraReportPageItem> Items = new List<XtraReportPageItem>();
            public bool PageBreakAfter;
        }

        internal static void Render(XtraReport report, XtraReportDocument doc)
        {
            // Paper is always Letter (850 by 1100) with 50 on every side. Landscape is picked only
            // when some control reaches past the 750 units of portrait width; a control ending at
            // 800 turns the page to 1100 by 850. DevExpress instead takes paper size, orientation
            // and margins from the report's PaperKind, Landscape and Margins settings.
            int right = report.Bands.SelectMany(b => b.Controls).Select(c => c.Location.X + c.Size.Width).DefaultIfEmpty(0).Max();
            bool landscape = right > PageWidth - 2 * MarginSize;
            int pageW = landscape ? PageHeight : PageWidth;
            int pageH = landscape ? PageWidth : PageHeight;
            doc.PageSize = new Size(pageW, pageH);
            try
            {
                doc.DefaultPageSettings.Landscape = landscape;
                doc.DefaultPageSettings.PaperSize = new PaperSize("Letter", PageWidth, PageHeight);
                doc.DefaultPageSettings.Margins = new Margins(MarginSize, MarginSize, MarginSize, MarginSize);
            }
            catch (InvalidPrinterException)
            {
                // No printer installed: the pages are still laid out for the preview window.
            }
            float contentWidth = pageW - 2 * MarginSize;

            var rows = Rows(report.DataSource);
            var pageHeader = report.Bands.OfKind<PageHeaderBand>().FirstOrDefault();
            var pageFooter = report.Bands.OfKind<PageFooterBand>().FirstOrDefault();
            float bottom = pageH - MarginSize - (pageFooter?.Height ?? 0);

            XtraReportPage page = null;
            float y = 0, top = 0;
            bool breakPending = false;
            object firstRow = rows.Count > 0 ? rows[0] : null;

            Action endPage = () =>
            {
                if (page == null || pageFooter == null) return;
                var f = RenderBand(report, pageFooter, report.CurrentRow, contentWidth);
                foreach (var i in f.Items) page.Items.Add(i.Offset(MarginSize, pageH - MarginSize - f.Height));
            };
            var reportHeaders = report.Bands.OfKind<ReportHeaderBand>().ToList();
            Action startPage = () =>
            {
                endPage();
                page = new XtraReportPage();
                doc.Pages.Add(page);
                y = MarginSize;
                if (doc.Pages.Count == 1)
                {
                    // The report header opens the first page, above the page header.
                    foreach (var b in reportHeaders)
                    {
                        var rh = RenderBand(report, b, firstRow, contentWidth);
                        foreach (var i in rh.Items) page.Items.Add(i.Offset(MarginSize, y));
                        y += rh.Height;
                    }
                }
                if (pageHeader != null)
                {
                    var h = RenderBand(report, pageHeader, report.CurrentRow ?? firstRow, contentWidth);
                    foreach (var i in h.Items) page.Items.Add(i.Offset(MarginSize, y));
                    y += h.Height;
                }
                top = y;
                breakPending = false;
            };
            Action<BandOutput> place = o =>
            {
                if (o.Height <= 0 && o.Items.Count == 0) return;
                if (page == null || breakPending || (o.Height > bottom - y && y > top)) startPage();
                if (o.Height <= bottom - y)
                {
                    foreach (var i in o.Items) page.Items.Add(i.Offset(MarginSize, y));
                    y += o.Height;
                }
                else
                {
                    // Taller than the room left on a fresh page: continue its items on further pages.
                    float shift = 0;
                    foreach (var i in o.Items.OrderBy(i => i.Bounds.Y))
                    {
                        if (i.Bounds.Bottom - shift > bottom - y && i.Bounds.Y - shift > 0)
                        {
                            float consumed = i.Bounds.Y - shift;
                            startPage();
                            shift += consumed;
                        }
                        page.Items.Add(i.Offset(MarginSize, y - shift));
                    }
                    y += o.Height - shift;
                }
                if (o.PageBreakAfter) breakPending = true;
            };

            report.CurrentRow = firstRow;
            try
            {
                startPage();
                // Each group header is printed only once, with the first row, before every detail
                // row. DevExpress instead splits the rows into groups by the band's GroupFields
                // and prints the header again at the start of each group.
                foreach (var b in report.Bands.OfKind<GroupHeaderBand>()) place(RenderBand(report, b, firstRow, contentWidth));
                var detail = report.Bands.OfKind<DetailBand>().FirstOrDefault();
                if (detail != null)
                {
                    foreach (var row in rows)
                    {
                        report.CurrentRow = row;
                        place(RenderBand(report, detail, row, contentWidth));
                    }
                }
                // Each group footer is printed only once, after the last row. DevExpress prints it
                // at the end of every group.
                foreach (var b in report.Bands.OfKind<GroupFooterBand>()) place(RenderBand(report, b, report.CurrentRow, contentWidth));
                foreach (var b in report.Bands.OfKind<ReportFooterBand>()) place(RenderBand(report, b, report.CurrentRow, contentWidth));
                if (page == null) startPage();
                endPage();
                // Now that the page count is known, controls printed per page may change their text.
                for (int p = 0; p < doc.Pages.Count; p++)
                {
                    foreach (var i in doc.Pages[p].Items)
                    {
                        if (i.Kind != XtraReportPageItemKind.Text || i.Control == null || !i.Control.HasPrintOnPage) continue;
                        i.Control.RaisePrintOnPage(p, doc.Pages.Count);
                        i.Text = i.Control.Text ?? string.Empty;
                    }
                }
            }
            finally
            {
                report.CurrentRow = null;
            }
        }

        /// <summary>The rows of the data: the items of a list, the rows of a table, or the object itself.</summary>
        internal static List<object> Rows(object dataSource)
        {
            var rows = new List<object>();
            if (dataSource == null || dataSource is DBNull)
            {
                rows.Add(null);
                return rows;
            }
            if (dataSource is string)
            {
                rows.Add(dataSource);
                return rows;
            }
            var listSource = dataSource as IListSource;
            object data = listSource != null ? listSource.GetList() : dataSource;
            var table = data as DataTable;
            if (table != null) data = table.DefaultView;
            var items = data as IEnumerable;
            if (items == null)
            {
                rows.Add(data);
                return rows;
            }
            foreach (var r in items) rows.Add(r);
            return rows;
        }

        /// <summary>Lays out one band for one row; sub-reports are laid out in place and push later controls down.</summary>
        private static BandOutput RenderBand(XtraReport report, Band band, object row, float contentWidth)
        {
            var output = new BandOutput { Height = band.Height };
            if (!band.BackColor.IsEmpty && band.BackColor.A > 0 && band.Height > 0)
            {
                output.Items.Add(new XtraReportPageItem
                {
                    Kind = XtraReportPageItemKind.Fill,
                    Bounds = new RectangleF(0, 0, contentWidth, band.Height),
                    Color = band.BackColor
                });
            }
            var controls = band.Controls.ToList();
            foreach (var c in controls) ApplyBindings(report, c, row);

            // Room taken by each sub-report beyond its own box.
            var growth = new List<Tuple<float, float>>();
            var subOutputs = new Dictionary<Subreport, BandOutput>();
            foreach (var s in controls.OfType<Subreport>().OrderBy(s => s.Location.Y))
            {
                var o = s.ReportSource != null ? RenderFlow(s.ReportSource, contentWidth - s.Location.X) : new BandOutput();
                subOutputs[s] = o;
                growth.Add(Tuple.Create((float)s.Location.Y + s.Size.Height, o.Height - s.Size.Height));
            }
            Func<XRControl, float> shiftOf = c => growth.Where(g => c.Location.Y >= g.Item1).Sum(g => g.Item2);

            float extra = growth.Sum(g => g.Item2);
            if (extra > 0) output.Height = Math.Max(band.Height + extra, output.Height);
            if (output.Items.Count > 0 && output.Items[0].Kind == XtraReportPageItemKind.Fill)
                output.Items[0].Bounds = new RectangleF(0, 0, contentWidth, output.Height);

            foreach (var c in controls)
            {
                float dy = shiftOf(c);
                var r = new RectangleF(c.Location.X, c.Location.Y + dy, c.Size.Width, c.Size.Height);
                var sub = c as Subreport;
                if (sub != null)
                {
                    foreach (var i in subOutputs[sub].Items) output.Items.Add(i.Offset(r.X, r.Y));
                    continue;
                }
                if (c is XRPageBreak)
                {
                    // The break is applied after the whole band, so controls below the page break
                    // still print on the current page. DevExpress breaks the page at the page
                    // break control's own location within the band.
                    output.PageBreakAfter = true;
                    continue;
                }
                var style = report.StyleSheet[c.StyleName] ?? report.StyleSheet["Normal"];
                var fore = style != null && c.ParentStyleUsing.UseForeColor && !style.ForeColor.IsEmpty ? style.ForeColor
                         : c.ForeColor.IsEmpty ? Color.Black : c.ForeColor;
                var line = c as XRLine;
                if (line != null)
                {
                    output.Items.Add(new XtraReportPageItem
                    {
                        Kind = XtraReportPageItemKind.Line,
                        Bounds = r,
                        Color = fore,
                        LineWidth = Math.Max(1, line.LineWidth),
                        Control = c
                    });
                    continue;
                }
                var check = c as XRCheckBox;
                if (check != null)
                {
                    output.Items.Add(new XtraReportPageItem
                    {
                        Kind = XtraReportPageItemKind.CheckBox,
                        Bounds = r,
                        Color = fore,
                        Checked = check.Checked,
                        Text = check.Text,
                        Font = ResolveFont(c, style),
                        Control = c
                    });
                    continue;
                }
                if (!c.BackColor.IsEmpty && c.BackColor.A > 0)
                {
                    output.Items.Add(new XtraReportPageItem { Kind = XtraReportPageItemKind.Fill, Bounds = r, Color = c.BackColor, Control = c });
                }
                output.Items.Add(new XtraReportPageItem
                {
                    Kind = XtraReportPageItemKind.Text,
                    Bounds = r,
                    Text = c.Text ?? string.Empty,
                    Font = ResolveFont(c, style),
                    Color = fore,
                    Alignment = c.TextAlign,
                    Control = c
                });
            }
            return output;
        }

        /// <summary>Lays a sub-report out as one continuous strip: headers, a detail band per row, footers.</summary>
        private static BandOutput RenderFlow(XtraReport report, float width)
        {
            var flow = new BandOutput();
            var rows = Rows(report.DataSource);
            object first = rows.Count > 0 ? rows[0] : null;
            var saved = report.CurrentRow;
            Action<Band, object> add = (b, row) =>
            {
                report.CurrentRow = row;
                var o = RenderBand(report, b, row, width);
                foreach (var i in o.Items) flow.Items.Add(i.Offset(0, flow.Height));
                flow.Height += o.Height;
            };
            try
            {
                foreach (var b in report.Bands.OfKind<ReportHeaderBand>()) add(b, first);
                foreach (var b in report.Bands.OfKind<PageHeaderBand>()) add(b, first);
                foreach (var b in report.Bands.OfKind<GroupHeaderBand>()) add(b, first);
                var detail = report.Bands.OfKind<DetailBand>().FirstOrDefault();
                object last = first;
                if (detail != null)
                {
                    foreach (var row in rows)
                    {
                        add(detail, row);
                        last = row;
                    }
                }
                foreach (var b in report.Bands.OfKind<GroupFooterBand>()) add(b, last);
                foreach (var b in report.Bands.OfKind<ReportFooterBand>()) add(b, last);
            }
            finally
            {
                report.CurrentRow = saved;
            }
            return flow;
        }

        private static Font ResolveFont(XRControl c, XRControlStyle style)
        {
            if (style != null && c.ParentStyleUsing.UseFont && style.Font != null) return style.Font;
            return c.Font ?? style?.Font ?? DefaultFont;
        }

        /// <summary>Puts each bound member's value for this row into the control's property.</summary>
        private static void ApplyBindings(XtraReport report, XRControl control, object row)
        {
            foreach (var b in control.DataBindings)
            {
                object source = b.DataSource == null || ReferenceEquals(b.DataSource, report.DataSource) ? row : b.DataSource;
                object value = Resolve(source, b.DataMember);
                var prop = control.GetType().GetProperty(b.PropertyName, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                if (prop == null || !prop.CanWrite) continue;
                object converted;
                if (prop.PropertyType == typeof(string)) converted = FormatValue(value);
                else if (prop.PropertyType == typeof(bool)) converted = value != null && !(value is DBNull) && Convert.ToBoolean(value, CultureInfo.InvariantCulture);
                else if (prop.PropertyType == typeof(object) || value == null || prop.PropertyType.IsInstanceOfType(value)) converted = value is DBNull ? null : value;
                else converted = Convert.ChangeType(value, prop.PropertyType, CultureInfo.CurrentCulture);
                prop.SetValue(control, converted, null);
            }
        }

        /// <summary>Reads a member (or a dotted path of members) of an object; Nothing when absent.</summary>
        internal static object Resolve(object source, string member)
        {
            if (source == null) return null;
            if (string.IsNullOrEmpty(member)) return source;
            object current = source;
            foreach (var part in member.Split('.'))
            {
                if (current == null || current is DBNull) return null;
                var pd = TypeDescriptor.GetProperties(current).Find(part, true);
                if (pd != null)
                {
                    current = pd.GetValue(current);
                    continue;
                }
                var pi = current.GetType().GetProperty(part, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                if (pi != null && pi.GetIndexParameters().Length == 0)
                {
                    current = pi.GetValue(current, null);
                    continue;
                }
                var dict = current as IDictionary;
                if (dict != null && dict.Contains(part))
                {
                    current = dict[part];
                    continue;
                }
                return null;
            }
            return current;
        }

        /// <summary>Text of a value: empty for none, short date for a date without time, nothing for pictures.</summary>
        private static string FormatValue(object value)
        {
            if (value == null || value is DBNull) return string.Empty;
            if (value is DateTime)
            {
                var d = (DateTime)value;
                return d.TimeOfDay == TimeSpan.Zero ? d.ToShortDateString() : d.ToString(CultureInfo.CurrentCulture);
            }
            if (value is byte[] || value is Image) return string.Empty;
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        /// <summary>Draws a page; one unit of the graphics must be a hundredth of an inch.</summary>
        internal static void Draw(Graphics g, XtraReportPage page)
        {
            foreach (var i in page.Items)
            {
                switch (i.Kind)
                {
                    case XtraReportPageItemKind.Fill:
                        using (var b = new SolidBrush(i.Color)) g.FillRectangle(b, i.Bounds);
                        break;
                    case XtraReportPageItemKind.Line:
                        using (var p = new Pen(i.Color, i.LineWidth))
                        {
                            var r = i.Bounds;
                            if (r.Width >= r.Height)
                                g.DrawLine(p, r.Left, r.Top + r.Height / 2, r.Right, r.Top + r.Height / 2);
                            else
                                g.DrawLine(p, r.Left + r.Width / 2, r.Top, r.Left + r.Width / 2, r.Bottom);
                        }
                        break;
                    case XtraReportPageItemKind.CheckBox:
                        {
                            var r = i.Bounds;
                            float s = Math.Min(13, Math.Min(r.Width, r.Height));
                            var box = new RectangleF(r.Left, r.Top + (r.Height - s) / 2, s, s);
                            using (var p = new Pen(i.Color, 1))
                            {
                                g.DrawRectangle(p, box.X, box.Y, box.Width, box.Height);
                                if (i.Checked)
                                {
                                    g.DrawLine(p, box.Left + 2, box.Top + s / 2, box.Left + s / 2.5f, box.Bottom - 2);
                                    g.DrawLine(p, box.Left + s / 2.5f, box.Bottom - 2, box.Right - 2, box.Top + 2);
                                }
                            }
                            if (!string.IsNullOrEmpty(i.Text))
                                using (var b = new SolidBrush(i.Color))
                                    g.DrawString(i.Text, i.Font ?? DefaultFont, b, new RectangleF(box.Right + 4, r.Top, r.Width - s - 4, r.Height));
                        }
                        break;
                    default:
                        if (string.IsNullOrEmpty(i.Text)) break;
                        using (var b = new SolidBrush(i.Color))
                        using (var sf = ToStringFormat(i.Alignment))
                            g.DrawString(i.Text, i.Font ?? DefaultFont, b, i.Bounds, sf);
                        break;
                }
            }
        }

        private static StringFormat ToStringFormat(ContentAlignment a)
        {
            var sf = new StringFormat { Trimming = StringTrimming.EllipsisWord, FormatFlags = StringFormatFlags.LineLimit };
            switch (a)
            {
                case ContentAlignment.TopCenter:
                case ContentAlignment.MiddleCenter:
                case ContentAlignment.BottomCenter:
                    sf.Alignment = StringAlignment.Center;
                    break;
                case ContentAlignment.TopRight:
                case ContentAlignment.MiddleRight:
                case ContentAlignment.BottomRight:
                    sf.Alignment = StringAlignment.Far;
                    break;
                default:
                    sf.Alignment = StringAlignment.Near;
                    break;
            }
            switch (a)
            {
                case ContentAlignment.MiddleLeft:
                case ContentAlignment.MiddleCenter:
                case ContentAlignment.MiddleRight:
                    sf.LineAlignment = StringAlignment.Center;
                    break;
                case ContentAlignment.BottomLeft:
                case ContentAlignment.BottomCenter:
                case ContentAlignment.BottomRight:
                    sf.LineAlignment = StringAlignment.Far;
                    break;
                default:
                    sf.LineAlignment = StringAlignment.Near;
                    break;
            }
            return sf;
        }
    }
}
