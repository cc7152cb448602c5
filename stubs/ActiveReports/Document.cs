// Stand-in for the report engine's printed document: the laid-out pages of a run, saved as RDF
// bytes. The stand-in's RDF is its own simple XML serialisation of the same page text:
//   <ReportDocument><Page Number="1" Width="612" Height="792">
//     <Text X="36" Y="750" Size="10" Bold="False">Beverages</Text> ...
//   </Page></ReportDocument>
// (Y counted from the bottom of the page, in points, as in the PDF).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using System.Xml;

namespace DataDynamics.ActiveReports.Document
{
    public enum RdfFormat
    {
        ARNet
    }

    public class Document
    {
        internal readonly List<ReportPage> Pages = new List<ReportPage>();

        /// <summary>Writes the document as RDF bytes to stream (left open).</summary>
        public void Save(Stream stream, RdfFormat format)
        {
            XmlWriterSettings settings = new XmlWriterSettings { Encoding = new UTF8Encoding(false), CloseOutput = false, Indent = true };
            using (XmlWriter w = XmlWriter.Create(stream, settings))
            {
                w.WriteStartElement("ReportDocument");
                for (int i = 0; i < Pages.Count; i++)
                {
                    ReportPage p = Pages[i];
                    w.WriteStartElement("Page");
                    w.WriteAttributeString("Number", (i + 1).ToString(CultureInfo.InvariantCulture));
                    w.WriteAttributeString("Width", Num(p.Width));
                    w.WriteAttributeString("Height", Num(p.Height));
                    foreach (PageItem item in p.Items)
                    {
                        if (item.Text == null) continue;
                        w.WriteStartElement("Text");
                        w.WriteAttributeString("X", Num(item.X));
                        w.WriteAttributeString("Y", Num(item.Y));
                        w.WriteAttributeString("Size", Num(item.Size));
                        w.WriteAttributeString("Bold", item.Bold ? "True" : "False");
                        w.WriteString(item.Text);
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                }
                w.WriteEndElement();
            }
        }

        internal static string Num(float v)
        {
            return v.ToString("0.##", CultureInfo.InvariantCulture);
        }
    }

    internal class ReportPage
    {
        public float Width = 612f, Height = 792f;
        public readonly List<PageItem> Items = new List<PageItem>();
    }

    /// <summary>A text run at (X, Y) baseline, or (Text null) a grey box X, Y, W, H.</summary>
    internal class PageItem
    {
        public float X, Y, W, H, Size;
        public bool Bold;
        public string Text;
    }
}
