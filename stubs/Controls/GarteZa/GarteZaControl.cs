// Stand-in for the GarteZa OCX (control class GarteZaControl, CLSID C91CDE6D-3DFB-4CA2-B570-5AC5C49D05C4), which
// can't be had here: the rich-text label of the question form. Fill lays out a text with its format tags, each
// closed by [/name], rendered: [b] [bold], [i] [italic], [u] [underline], [strike], the colours [black] [blue] [green]
// [red] [white] [yellow], [code] (a fixed-width font), [font face=".." size=".." color=".."] and
// [bgcolor]colour[/bgcolor], which sets the background (its value, a colour name, #RRGGBB or an OLE colour number,
// is not shown); without it the background is the page's (the parent's). The words are measured and painted here,
// each in its run's font and colour, wrapped to the width Fill is given; the control grows to the text's height.
// Sizes are in twips, like the form's own constants.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace GarteZaStandIn
{
    [Guid("C91CDE6D-3DFB-4CA2-B570-5AC5C49D05C4")]
    public class GarteZaControl : UserControl, GarteZa._GarteZaControl, GarteZa.GarteZaControl___v0
    {
        private const int TwipsPerPixel = 15;
        private static readonly StringFormat Format = new StringFormat(StringFormat.GenericTypographic) { FormatFlags = StringFormatFlags.MeasureTrailingSpaces | StringFormatFlags.NoWrap };
        // The words laid out by Fill (text, font, colour, place), the line being filled and the background [bgcolor] set.
        private readonly List<Tuple<string, Font, Color, PointF>> words = new List<Tuple<string, Font, Color, PointF>>();
        private readonly List<Tuple<string, Font, Color, PointF>> line = new List<Tuple<string, Font, Color, PointF>>();
        private Color? background;
        private float lineTop;
        private string accessKey = "";

        public int ActualRichTextboxHeight
        {
            get { return Height * TwipsPerPixel; }
            set { Height = value / TwipsPerPixel; }
        }

        public int ActualRichTextboxWidth
        {
            get { return Width * TwipsPerPixel; }
            set { Width = value / TwipsPerPixel; }
        }

        public int ActualUserControlHeight
        {
            get { return Height * TwipsPerPixel; }
        }

        public int ActualUserControlWidth
        {
            get { return Width * TwipsPerPixel; }
        }

        public uint ActualBackcolor
        {
            get { return (uint)ColorTranslator.ToOle(background ?? BackColor); }
            set { background = ColorTranslator.FromOle((int)value); Invalidate(); }
        }

        // Shows the text in the given width (the present one when 0) and sizes the control (and its host) to it,
        // at least the given height.
        public void Fill(string pstrText, ref int plngInitialWidthSizeOfControl, ref int plngInitialHeightSizeOfControl)
        {
            words.Clear();
            background = null;
            lineTop = 0;
            int width = plngInitialWidthSizeOfControl > 0 ? plngInitialWidthSizeOfControl / TwipsPerPixel : Width;
            using (Graphics graphics = CreateGraphics())
            {
                Render(pstrText ?? "", Font, ForeColor, graphics, width);
                EndLine(Font, graphics);
            }
            int height = words.Count == 0 ? 0 : (int)Math.Ceiling(lineTop) + 4;
            Size size = new Size(width, Math.Max(height, plngInitialHeightSizeOfControl / TwipsPerPixel));
            (Parent ?? this).Size = size;
            Size = size;
            Invalidate();
        }

        // The painted text never scrolls.
        public void RemoveScrollbars()
        {
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(background ?? BackColor);
            foreach (Tuple<string, Font, Color, PointF> word in words)
                using (Brush brush = new SolidBrush(word.Item3))
                using (Pen pen = new Pen(word.Item3))
                {
                    e.Graphics.DrawString(word.Item1, word.Item2, brush, word.Item4, Format);
                    // Mono's DrawString leaves out underline and strikeout, so they are drawn here.
                    float ascent = Ascent(word.Item2, e.Graphics), right = word.Item4.X + Measure(word.Item1, word.Item2, e.Graphics);
                    if (word.Item2.Underline)
                        e.Graphics.DrawLine(pen, word.Item4.X, word.Item4.Y + ascent + 1, right, word.Item4.Y + ascent + 1);
                    if (word.Item2.Strikeout)
                        e.Graphics.DrawLine(pen, word.Item4.X, word.Item4.Y + ascent * 2 / 3, right, word.Item4.Y + ascent * 2 / 3);
                }
        }

        public string get_AccessKey()
        {
            return accessKey;
        }

        public void set_AccessKey(ref string p0)
        {
            accessKey = p0;
        }

        // Lays out the text, its tags rendered inside the given font and colour, in the given width.
        private void Render(string text, Font font, Color color, Graphics graphics, int width)
        {
            int position = 0;
            for (FennovioTagLocation tag = FennovioTagLocation.Find(text, 0); tag != null; tag = FennovioTagLocation.Find(text, position))
            {
                Append(text.Substring(position, tag.get_BeginTagPos() - position), font, color, graphics, width);
                position = tag.get_EndTagPos() + tag.get_LengthOfEndTag();
                Font inner = font;
                Color innerColor = color;
                switch (tag.Name)
                {
                    case "b": case "bold": inner = new Font(font, font.Style | FontStyle.Bold); break;
                    case "i": case "italic": inner = new Font(font, font.Style | FontStyle.Italic); break;
                    case "u": case "underline": inner = new Font(font, font.Style | FontStyle.Underline); break;
                    case "strike": inner = new Font(font, font.Style | FontStyle.Strikeout); break;
                    case "code": inner = new Font(FontFamily.GenericMonospace, font.Size, font.Style); break;
                    case "bgcolor": background = ToColor(tag.get_ValueBetweenTags()); continue;
                    case "font":
                        Collection attributes = tag.GetAttributes();
                        string face = attributes.Contains("face") ? ((FennovioTagAttribute)attributes["face"]).get_AttributeValue() : font.Name;
                        float size = attributes.Contains("size") ? float.Parse(((FennovioTagAttribute)attributes["size"]).get_AttributeValue()) : font.Size;
                        inner = new Font(face, size, font.Style);
                        if (attributes.Contains("color"))
                            innerColor = ToColor(((FennovioTagAttribute)attributes["color"]).get_AttributeValue());
                        break;
                    default: innerColor = Color.FromName(tag.Name); break;
                }
                Render(tag.get_ValueBetweenTags(), inner, innerColor, graphics, width);
            }
            Append(text.Substring(position), font, color, graphics, width);
        }

        // Places each word (with the spaces after it) after the last, on a new line where it would pass the width.
        private void Append(string text, Font font, Color color, Graphics graphics, int width)
        {
            float x = line.Count == 0 ? 0 : line[line.Count - 1].Item4.X + Measure(line[line.Count - 1].Item1, line[line.Count - 1].Item2, graphics);
            foreach (Match word in Regex.Matches(text.Replace("\r", ""), @"\n|[^\s]+[^\S\n]*|[^\S\n]+"))
            {
                if (word.Value == "\n" || x > 0 && x + Measure(word.Value.TrimEnd(), font, graphics) > width)
                {
                    EndLine(font, graphics);
                    x = 0;
                }
                if (word.Value == "\n")
                    continue;
                line.Add(Tuple.Create(word.Value, font, color, new PointF(x, 0)));
                x += Measure(word.Value, font, graphics);
            }
        }

        // Puts the words of the line on one baseline below the lines before (an empty line has the given font's height).
        private void EndLine(Font font, Graphics graphics)
        {
            float ascent = 0, descent = 0;
            foreach (Font each in line.Count == 0 ? new[] { font } : line.ConvertAll(word => word.Item2).ToArray())
            {
                ascent = Math.Max(ascent, Ascent(each, graphics));
                descent = Math.Max(descent, each.GetHeight(graphics) - Ascent(each, graphics));
            }
            foreach (Tuple<string, Font, Color, PointF> word in line)
                words.Add(Tuple.Create(word.Item1, word.Item2, word.Item3, new PointF(word.Item4.X, lineTop + ascent - Ascent(word.Item2, graphics))));
            lineTop += ascent + descent;
            line.Clear();
        }

        private static float Ascent(Font font, Graphics graphics)
        {
            return font.GetHeight(graphics) * font.FontFamily.GetCellAscent(font.Style) / font.FontFamily.GetLineSpacing(font.Style);
        }

        private static float Measure(string text, Font font, Graphics graphics)
        {
            return graphics.MeasureString(text, font, PointF.Empty, Format).Width;
        }

        private static Color ToColor(string value)
        {
            int ole;
            return int.TryParse(value, out ole) ? ColorTranslator.FromOle(ole) : ColorTranslator.FromHtml(value.Trim());
        }
    }
}
