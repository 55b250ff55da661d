// Stand-in for the GarteZa OCX (control class GarteZaControl, CLSID C91CDE6D-3DFB-4CA2-B570-5AC5C49D05C4), which
// can't be had here: the rich-text label of the question form. Fill shows a text in a RichTextBox with its format
// tags, each closed by [/name], rendered: [b] [bold], [i] [italic], [u] [underline], [strike], the colours [black]
// [blue] [green] [red] [white] [yellow], [code] (a fixed-width font), [font face=".." size=".." color=".."] and
// [bgcolor]colour[/bgcolor], which sets the background (its value, a colour name, #RRGGBB or an OLE colour number,
// is not shown). The control keeps the width Fill is given and grows to the text's height. Sizes are in twips,
// like the form's own constants.
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace GarteZaStandIn
{
    [Guid("C91CDE6D-3DFB-4CA2-B570-5AC5C49D05C4")]
    public class GarteZaControl : UserControl, GarteZa._GarteZaControl, GarteZa.GarteZaControl___v0
    {
        private const int TwipsPerPixel = 15;
        private readonly RichTextBox box = new RichTextBox { BorderStyle = BorderStyle.None, ReadOnly = true, DetectUrls = false,
            BackColor = SystemColors.Control, ScrollBars = RichTextBoxScrollBars.Vertical };
        private string accessKey = "";

        public GarteZaControl()
        {
            Controls.Add(box);
        }

        public int ActualRichTextboxHeight
        {
            get { return box.Height * TwipsPerPixel; }
            set { box.Height = value / TwipsPerPixel; }
        }

        public int ActualRichTextboxWidth
        {
            get { return box.Width * TwipsPerPixel; }
            set { box.Width = value / TwipsPerPixel; }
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
            get { return (uint)ColorTranslator.ToOle(box.BackColor); }
            set { box.BackColor = ColorTranslator.FromOle((int)value); }
        }

        // Shows the text in the given width (the present one when 0) and sizes the control (and its host) to it,
        // at least the given height.
        public void Fill(string pstrText, ref int plngInitialWidthSizeOfControl, ref int plngInitialHeightSizeOfControl)
        {
            // Mono drops the formats of a text given before the box has its window, so it gets one first.
            if (!box.IsHandleCreated)
                box.Handle.ToString();
            box.Clear();
            box.BackColor = SystemColors.Control;
            Render(pstrText ?? "", Font, ForeColor);
            int width = plngInitialWidthSizeOfControl > 0 ? plngInitialWidthSizeOfControl / TwipsPerPixel : Width;
            box.SetBounds(0, 0, width, Height);
            int height = box.TextLength == 0 ? 0 : box.GetPositionFromCharIndex(box.TextLength - 1).Y + box.Font.Height + 4;
            box.Height = Math.Max(height, plngInitialHeightSizeOfControl / TwipsPerPixel);
            (Parent ?? this).Size = box.Size;
            Size = box.Size;
        }

        public void RemoveScrollbars()
        {
            box.ScrollBars = RichTextBoxScrollBars.None;
        }

        public string get_AccessKey()
        {
            return accessKey;
        }

        public void set_AccessKey(ref string p0)
        {
            accessKey = p0;
        }

        // Appends the text, its tags rendered inside the given font and colour.
        private void Render(string text, Font font, Color color)
        {
            int position = 0;
            for (FennovioTagLocation tag = FennovioTagLocation.Find(text, 0); tag != null; tag = FennovioTagLocation.Find(text, position))
            {
                Append(text.Substring(position, tag.get_BeginTagPos() - position), font, color);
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
                    case "bgcolor": box.BackColor = ToColor(tag.get_ValueBetweenTags()); continue;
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
                Render(tag.get_ValueBetweenTags(), inner, innerColor);
            }
            Append(text.Substring(position), font, color);
        }

        private void Append(string text, Font font, Color color)
        {
            int start = box.TextLength;
            box.AppendText(text);
            box.Select(start, box.TextLength - start);
            box.SelectionFont = font;
            box.SelectionColor = color;
            box.Select(box.TextLength, 0);
        }

        private static Color ToColor(string value)
        {
            int ole;
            return int.TryParse(value, out ole) ? ColorTranslator.FromOle(ole) : ColorTranslator.FromHtml(value.Trim());
        }
    }
}
