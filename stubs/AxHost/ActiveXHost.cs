// Stand-in for System.Windows.Forms.AxHost. Mono's AxHost cannot host an ActiveX control (there is no COM
// here: CreateHandle, Visible and the connection points throw), so the Ax wrappers derive from this class
// instead. It is an ordinary UserControl: when created it makes the stand-in control registered (by its
// GuidAttribute, in one of the StandIn.*.dll assemblies beside the program) under the wrapper's CLSID, fills itself with it and calls
// AttachInterfaces, so that the wrapper's own ocx is set and its forwarding code runs. COM connection points
// don't exist here and the controls' event interfaces are empty, so no sink is connected.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxHostStandIn
{
    public class ActiveXHost : UserControl, ISupportInitialize
    {
        private readonly object instance;

        protected ActiveXHost(string clsid)
        {
            Type type = FindControlType(new Guid(clsid));
            if (type == null)
                return;
            Control control = (Control)Activator.CreateInstance(type);
            control.Dock = DockStyle.Fill;
            Controls.Add(control);
            instance = control;
            AttachInterfaces();
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        public object GetOcx()
        {
            return instance;
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        protected delegate void AboutBoxDelegate();

        private AboutBoxDelegate aboutBox;

        protected void SetAboutBoxDelegate(AboutBoxDelegate d)
        {
            aboutBox = d;
        }

        public void ShowAboutBox()
        {
            if (aboutBox != null)
                aboutBox();
        }

        // Redeclared as AxHost does, so that a wrapper can override it.
        public new virtual bool Enabled
        {
            get { return base.Enabled; }
            set { base.Enabled = value; }
        }

        protected bool PropsValid()
        {
            return instance != null;
        }

        protected static Color GetColorFromOleColor(uint color)
        {
            return ColorTranslator.FromOle((int)color);
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return (uint)ColorTranslator.ToOle(color);
        }

        protected static Font GetFontFromIFont(object font)
        {
            stdole.IFontDisp f = font as stdole.IFontDisp;
            if (f == null)
                return null;
            FontStyle style = (f.Bold ? FontStyle.Bold : 0) | (f.Italic ? FontStyle.Italic : 0)
                | (f.Underline ? FontStyle.Underline : 0) | (f.Strikethrough ? FontStyle.Strikeout : 0);
            return new Font(f.Name, (float)f.Size, style, GraphicsUnit.Point, (byte)f.Charset);
        }

        protected static object GetIFontFromFont(Font font)
        {
            return font == null ? null : new OleFont(font);
        }

        // An OLE picture handed over as its GDI handle: a bitmap (PICTYPE_BITMAP = 1) or an icon (3).
        protected static Image GetPictureFromIPicture(object picture)
        {
            stdole.IPictureDisp p = picture as stdole.IPictureDisp;
            if (p == null)
                return null;
            if (p is OlePicture)
                return ((OlePicture)p).Image;
            if (p.Type == 3)
                return Icon.FromHandle(new IntPtr(p.Handle)).ToBitmap();
            return Image.FromHbitmap(new IntPtr(p.Handle));
        }

        protected static object GetIPictureFromPicture(Image image)
        {
            return image == null ? null : new OlePicture(image);
        }

        private static Type FindControlType(Guid clsid)
        {
            foreach (string file in System.IO.Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "StandIn.*.dll"))
            {
                Assembly assembly = Assembly.LoadFrom(file);
                foreach (Type type in assembly.GetTypes())
                    if (typeof(Control).IsAssignableFrom(type) && type.IsDefined(typeof(GuidAttribute), false)
                        && type.GUID == clsid)
                        return type;
            }
            return null;
        }

        // The font an OLE control takes (stdole's IFontDisp), made from a .NET font.
        private sealed class OleFont : stdole.IFontDisp
        {
            public OleFont(Font font)
            {
                Name = font.Name;
                Size = (decimal)font.SizeInPoints;
                Bold = font.Bold;
                Italic = font.Italic;
                Underline = font.Underline;
                Strikethrough = font.Strikeout;
                Weight = (short)(font.Bold ? 700 : 400);
                Charset = font.GdiCharSet;
            }

            public string Name { get; set; }
            public decimal Size { get; set; }
            public bool Bold { get; set; }
            public bool Italic { get; set; }
            public bool Underline { get; set; }
            public bool Strikethrough { get; set; }
            public short Weight { get; set; }
            public short Charset { get; set; }
        }

        // The picture an OLE control takes (stdole's IPictureDisp): a bitmap, its size in HIMETRIC
        // (0.01 mm) units, drawn by Render.
        private sealed class OlePicture : stdole.IPictureDisp
        {
            public readonly Image Image;
            private readonly IntPtr hbitmap;

            public OlePicture(Image image)
            {
                Image = image;
                hbitmap = new Bitmap(image).GetHbitmap();
            }

            // A GDI handle that does not fit the interface's 32 bits (a pointer, under Mono) throws.
            public int Handle { get { return checked((int)hbitmap.ToInt64()); } }
            public int hPal { get; set; }
            public short Type { get { return 1; } }
            public int Width { get { return Himetric(Image.Width, Image.HorizontalResolution); } }
            public int Height { get { return Himetric(Image.Height, Image.VerticalResolution); } }

            // A bitmap made here may carry no resolution (0 under Mono): the screen's 96 dpi is taken then.
            private static int Himetric(int pixels, float dpi)
            {
                return (int)(pixels * 2540 / (dpi > 0 ? dpi : 96));
            }

            // The source rectangle is in HIMETRIC, measured up from the bottom edge.
            public void Render(int hdc, int x, int y, int cx, int cy, int xSrc, int ySrc, int cxSrc, int cySrc, IntPtr prcWBounds)
            {
                float scaleX = Image.Width / (float)Width, scaleY = Image.Height / (float)Height;
                using (Graphics g = Graphics.FromHdc(new IntPtr(hdc)))
                    g.DrawImage(Image, new Rectangle(x, y, cx, cy), xSrc * scaleX, (Height - ySrc) * scaleY,
                        cxSrc * scaleX, -cySrc * scaleY, GraphicsUnit.Pixel);
            }
        }
    }
}
