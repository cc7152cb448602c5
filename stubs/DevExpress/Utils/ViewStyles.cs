// Stands in for the DevExpress utility style classes (DevExpress.Utils: ViewStyleEx, StyleOptions,
// HorzAlignment, VertAlignment) that 001's Switchboard designer uses to describe the nav bar's
// look. A style here is a plain holder of colors, font and alignment that NavBarControl paints with.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace DevExpress.Utils
{
    /// <summary>Which parts of a style are in force.</summary>
    [Flags]
    public enum StyleOptions
    {
        StyleEnabled = 1,
        UseBackColor = 2,
        UseFont = 4,
        UseForeColor = 8,
        UseImage = 16,
        UseSolidBackground = 32
    }

    public enum HorzAlignment
    {
        Default = 0,
        Near = 1,
        Center = 2
    }

    public enum VertAlignment
    {
        Default = 0,
        Center = 1
    }

    /// <summary>A named visual style: colors, font, image and text alignment.</summary>
    public class ViewStyleEx
    {
        public ViewStyleEx(string name, string parentName, string element,
            bool flag1, bool flag2, bool flag3,
            HorzAlignment hAlignment, VertAlignment vAlignment, Image image,
            Color backColor, Color foreColor, Color backColor2, LinearGradientMode gradientMode)
            : this(name, parentName, null, element, StyleOptions.StyleEnabled | StyleOptions.UseBackColor | StyleOptions.UseForeColor,
                   flag1, flag2, flag3, hAlignment, vAlignment, image, backColor, foreColor, backColor2, gradientMode)
        {
        }

        public ViewStyleEx(string name, string parentName, string element, StyleOptions options,
            bool flag1, bool flag2, bool flag3,
            HorzAlignment hAlignment, VertAlignment vAlignment, Image image,
            Color backColor, Color foreColor, Color backColor2, LinearGradientMode gradientMode)
            : this(name, parentName, null, element, options, flag1, flag2, flag3,
                   hAlignment, vAlignment, image, backColor, foreColor, backColor2, gradientMode)
        {
        }

        public ViewStyleEx(string name, string parentName, Font font, string element, StyleOptions options,
            bool flag1, bool flag2, bool flag3,
            HorzAlignment hAlignment, VertAlignment vAlignment, Image image,
            Color backColor, Color foreColor, Color backColor2, LinearGradientMode gradientMode)
        {
            Name = name;
            ParentName = parentName;
            Font = font;
            Element = element;
            Options = options;
            HAlignment = hAlignment;
            VAlignment = vAlignment;
            Image = image;
            BackColor = backColor;
            ForeColor = foreColor;
            BackColor2 = backColor2;
            GradientMode = gradientMode;
        }

        public string Name { get; }
        public string ParentName { get; }
        public string Element { get; }
        public Font Font { get; }
        public StyleOptions Options { get; }
        public HorzAlignment HAlignment { get; }
        public VertAlignment VAlignment { get; }
        public Image Image { get; }
        public Color BackColor { get; }
        public Color ForeColor { get; }
        public Color BackColor2 { get; }
        public LinearGradientMode GradientMode { get; }

        /// <summary>Fills a rectangle with the style's background (a gradient when a second color is given; alpha is kept).</summary>
        internal void PaintBackground(Graphics g, Rectangle r)
        {
            if (r.Width <= 0 || r.Height <= 0 || BackColor.IsEmpty) return;
            Color c1 = BackColor;
            if (BackColor2.IsEmpty || (Options & StyleOptions.UseSolidBackground) != 0)
            {
                using (var b = new SolidBrush(c1)) g.FillRectangle(b, r);
            }
            else
            {
                using (var b = new LinearGradientBrush(r, c1, BackColor2, GradientMode)) g.FillRectangle(b, r);
            }
        }
    }
}
