// Part of the stand-in for the DevExpress reports (DevExpress.XtraReports.UI): the preview window
// XtraReport.ShowPreview opens when no printer is installed. (The WinForms PrintPreviewDialog
// needs an installed printer to lay out its pages; without one it can show nothing.) It shows the
// same laid-out pages as pictures, one page at a time, with page and zoom buttons.
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace DevExpress.XtraReports.UI
{
    public class XtraReportPreviewForm : Form
    {
        private readonly ToolStrip _tools;
        private readonly ToolStripLabel _pageLabel;
        private readonly ToolStripComboBox _zoom;
        private readonly Panel _scroller;
        private readonly PictureBox _picture;
        private int _page;

        public XtraReportPreviewForm(XtraReportDocument document)
        {
            Document = document;
            Text = "Print preview - " + document.DocumentName;
            Width = 900;
            Height = 700;
            StartPosition = FormStartPosition.CenterScreen;
            ShowInTaskbar = false;

            _picture = new PictureBox { SizeMode = PictureBoxSizeMode.Zoom, BackColor = Color.White, BorderStyle = BorderStyle.FixedSingle };
            _scroller = new Panel { Dock = DockStyle.Fill, AutoScroll = true, BackColor = SystemColors.AppWorkspace };
            _scroller.Controls.Add(_picture);
            _scroller.Resize += (s, e) => Arrange();

            _tools = new ToolStrip { GripStyle = ToolStripGripStyle.Hidden };
            var print = new ToolStripButton("Print...") { Name = "Print" };
            print.Click += (s, e) => PrintDocument();
            var first = new ToolStripButton("|<") { Name = "First", ToolTipText = "First page" };
            first.Click += (s, e) => ShowPage(0);
            var prev = new ToolStripButton("<") { Name = "Previous", ToolTipText = "Previous page" };
            prev.Click += (s, e) => ShowPage(_page - 1);
            _pageLabel = new ToolStripLabel { Name = "Page" };
            var next = new ToolStripButton(">") { Name = "Next", ToolTipText = "Next page" };
            next.Click += (s, e) => ShowPage(_page + 1);
            var last = new ToolStripButton(">|") { Name = "Last", ToolTipText = "Last page" };
            last.Click += (s, e) => ShowPage(Document.Pages.Count - 1);
            _zoom = new ToolStripComboBox { Name = "Zoom", DropDownStyle = ComboBoxStyle.DropDownList };
            _zoom.Items.AddRange(new object[] { "Whole page", "Page width", "50%", "75%", "100%", "150%" });
            _zoom.SelectedIndex = 0;
            _zoom.SelectedIndexChanged += (s, e) => Arrange();
            var close = new ToolStripButton("Close") { Name = "Close" };
            close.Click += (s, e) => Close();
            // The toolbar offers only printing, paging, zoom and closing. The DevExpress preview
            // also has export and search commands, among others.
            _tools.Items.AddRange(new ToolStripItem[] { print, new ToolStripSeparator(), first, prev, _pageLabel, next, last, new ToolStripSeparator(), _zoom, new ToolStripSeparator(), close });

            Controls.Add(_scroller);
            Controls.Add(_tools);
            ShowPage(0);
        }

        /// <summary>The laid-out report shown.</summary>
        public XtraReportDocument Document { get; }

        /// <summary>Index of the page shown.</summary>
        public int PageIndex
        {
            get { return _page; }
        }

        private void ShowPage(int index)
        {
            if (Document.Pages.Count == 0) return;
            _page = Math.Max(0, Math.Min(index, Document.Pages.Count - 1));
            var old = _picture.Image;
            _picture.Image = Document.RenderPage(_page);
            old?.Dispose();
            _pageLabel.Text = string.Format("Page {0} of {1}", _page + 1, Document.Pages.Count);
            Arrange();
        }

        private void Arrange()
        {
            var size = Document.PageSize;
            if (size.Width <= 0 || size.Height <= 0) return;
            var room = _scroller.ClientSize;
            double scale;
            switch (_zoom.SelectedIndex)
            {
                // The "100%" entry gives a scale of 0.96 screen pixels per hundredth of an inch.
                // This assumes a 96 dpi screen whatever the actual display resolution.
                case 0:
                    scale = Math.Min((room.Width - 20) / (double)size.Width, (room.Height - 20) / (double)size.Height);
                    break;
                case 1:
                    scale = (room.Width - 40) / (double)size.Width;
                    break;
                case 2:
                    scale = 0.5 * 96 / 100;
                    break;
                case 3:
                    scale = 0.75 * 96 / 100;
                    break;
                case 5:
                    scale = 1.5 * 96 / 100;
                    break;
                default:
                    scale = 96.0 / 100;
                    break;
            }
            scale = Math.Max(scale, 0.05);
            int w = (int)(size.Width * scale), h = (int)(size.Height * scale);
            _picture.Size = new Size(w, h);
            _picture.Location = new Point(Math.Max(10, (room.Width - w) / 2) + _scroller.AutoScrollPosition.X, 10 + _scroller.AutoScrollPosition.Y);
        }

        private void PrintDocument()
        {
            try
            {
                using (var dlg = new PrintDialog { Document = Document, UseEXDialog = true })
                {
                    if (dlg.ShowDialog(this) == DialogResult.OK) Document.Print();
                }
            }
            catch (InvalidPrinterException ex)
            {
                MessageBox.Show(this, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }
    }
}
