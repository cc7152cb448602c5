// Stand-in for the report engine's layout (.rpx) loading. The stand-in reads report templates in
// the plainest XML form below (its own form, defined here, not the engine's designer format):
//
//   <Report>
//     <Section Type="PageHeader" Name="PageHeader">          printed at the top of each page
//       <Shape Name="shpHeader" />                           grey box behind the section's text
//       <Label Name="lblTitle" Tag="ID_cap_Category_ColCaption" Text="Categories"
//              Bold="True" FontSize="14" />
//       <Label Name="lblName" Text="Name" Line="1" Left="0" Width="150" Bold="True" />
//     </Section>
//     <Section Type="GroupHeader" Name="ghCategory"> ... </Section>   once, before the rows
//     <Section Type="Detail" Name="Detail">                  once per data row
//       <TextBox Name="txtName" DataField="CategoryName" Left="0" Width="150" />
//       <TextBox Name="txtPrice" DataField="UnitPrice" Left="160" OutputFormat="#,##0.00" />
//     </Section>
//     <Section Type="PageFooter" Name="PageFooter">          printed at the bottom of each page
//       <Label Name="lblPrintDate_" />
//     </Section>
//   </Report>
//
// Section Type is one of PageHeader, GroupHeader, Detail, PageFooter; Name defaults to the Type.
// Controls are Label (fixed Text; a Tag names a resource key the caller may load), TextBox (prints
// the value of report field DataField) and Shape. Any control may carry DataField. Attributes:
// Name, Text, Tag, DataField, Line (0-based text line within the section, default 0), Left and
// Width (points from the left margin; Width 0 = no clipping), FontSize (default 10), Bold
// (True/False), OutputFormat (TextBox). Anything else in the file is an error.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml;

namespace DataDynamics.ActiveReports
{
    internal static class LayoutReader
    {
        /// <summary>Reads a template into the report's sections. A section whose name is already
        /// there (with the same type) is kept as the same object and refilled, so handlers
        /// attached to it stay attached; sections not in the template are dropped.</summary>
        public static void Load(Stream stream, SectionCollection sections, string source)
        {
            XmlDocument doc = new XmlDocument();
            doc.Load(stream);
            XmlElement root = doc.DocumentElement;
            if (root == null || root.Name != "Report")
                throw new InvalidDataException(source + ": the root element must be <Report>.");

            List<Section> loaded = new List<Section>();
            foreach (XmlNode node in root.ChildNodes)
            {
                if (node.NodeType != XmlNodeType.Element) continue;
                XmlElement el = (XmlElement)node;
                if (el.Name != "Section")
                    throw new InvalidDataException(source + ": unexpected <" + el.Name + "> in <Report>.");
                string type = Attr(el, "Type") ?? "";
                string name = Attr(el, "Name") ?? type;
                Section section = sections[name];
                if (section == null || section.GetType().Name != type)
                    section = NewSection(type, source);
                section.Name = name;
                section.Controls.Clear();
                foreach (XmlNode child in el.ChildNodes)
                {
                    if (child.NodeType != XmlNodeType.Element) continue;
                    section.Controls.Add(ReadControl((XmlElement)child, source));
                }
                loaded.Add(section);
            }
            sections.Replace(loaded);
        }

        private static Section NewSection(string type, string source)
        {
            switch (type)
            {
                case "PageHeader": return new PageHeader();
                case "GroupHeader": return new GroupHeader();
                case "Detail": return new Detail();
                case "PageFooter": return new PageFooter();
                default: throw new InvalidDataException(source + ": unknown section type '" + type + "'.");
            }
        }

        private static ARControl ReadControl(XmlElement el, string source)
        {
            ARControl control;
            switch (el.Name)
            {
                case "Label": control = new Label(); break;
                case "TextBox": control = new TextBox { OutputFormat = Attr(el, "OutputFormat") }; break;
                case "Shape": control = new Shape(); break;
                default: throw new InvalidDataException(source + ": unknown control <" + el.Name + ">.");
            }
            foreach (XmlAttribute a in el.Attributes)
            {
                switch (a.Name)
                {
                    case "Name": control.Name = a.Value; break;
                    case "Text": control.Text = a.Value; break;
                    case "Tag": control.Tag = a.Value; break;
                    case "DataField": control.DataField = a.Value; break;
                    case "Line": control.Line = int.Parse(a.Value, CultureInfo.InvariantCulture); break;
                    case "Left": control.Left = float.Parse(a.Value, CultureInfo.InvariantCulture); break;
                    case "Width": control.Width = float.Parse(a.Value, CultureInfo.InvariantCulture); break;
                    case "FontSize": control.FontSize = float.Parse(a.Value, CultureInfo.InvariantCulture); break;
                    case "Bold": control.Bold = bool.Parse(a.Value); break;
                    case "OutputFormat":
                        if (control is TextBox) break;
                        goto default;
                    default:
                        throw new InvalidDataException(source + ": unknown attribute " + a.Name + " on <" + el.Name + ">.");
                }
            }
            return control;
        }

        private static string Attr(XmlElement el, string name)
        {
            return el.HasAttribute(name) ? el.GetAttribute(name) : null;
        }
    }
}
