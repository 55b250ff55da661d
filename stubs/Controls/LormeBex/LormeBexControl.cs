// Stand-in for the LormeBex ActiveX control (the hot spot and multiple hot spot questions; created by
// AxLormeBex.AxLormeBexControl through the ActiveX host stand-in). It draws the question's picture at the
// authoring offsets the form passes; points and areas are in pixels of the picture. The user clicks one
// point (hot spot: a new click moves it) or several (multiple hot spot: a click on a point takes it away
// again); CompileAnswer returns "XxY", or "XxY|^XxY..." for several, as VeldaNix scores them.
// ShowUserAnswer* show given points, ShowAnswer* the correct areas.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace StandIn
{
    [Guid("fc75fb2e-8e69-4cf5-ab6f-a56fbfd956e9")]
    public class LormeBexControl : UserControl, LormeBex._LormeBexControl
    {
        private readonly List<Point> points = new List<Point>();
        private readonly List<Rectangle> areas = new List<Rectangle>();
        private Image picture;
        private Point offset;
        private bool multiple;
        private bool changed;

        public LormeBexControl()
        {
            DoubleBuffered = true;
            EnabledState = true;
        }

        public bool EnabledState { get; set; }

        public void Init(ref string pstrImagePath, ref string pstrFileName, ref string pstrFolderPath, ref bool pblnMultipleHotspot, ref short piLeftOffset, ref short piTopOffset)
        {
            ResetThisCtrl();
            string file = (pstrImagePath + "\\" + pstrFileName.TrimStart('\\', '/')).Replace('\\', '/');
            picture = File.Exists(file) ? Image.FromFile(file) : null;
            offset = new Point(piLeftOffset, piTopOffset);
            multiple = pblnMultipleHotspot;
            Invalidate();
        }

        public void ShowUserAnswer(ref short piX, ref short piY)
        {
            points.Clear();
            points.Add(new Point(piX, piY));
            Invalidate();
        }

        public void ShowUserAnswerForMultiHotspot(ref string pstrAnswer, ref bool pblnEnabledState)
        {
            points.Clear();
            foreach (string click in pstrAnswer.Split(new[] { "|^" }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] xy = click.Split('x', 'X');
                points.Add(new Point(int.Parse(xy[0]), int.Parse(xy[1])));
            }
            EnabledState = pblnEnabledState;
            Invalidate();
        }

        public void ShowAnswer(ref string pstrImagePath, ref string pstrFileName, ref short piX, ref short piY, ref short piWidth, ref short piHeight, ref string pstrFolderPath, ref short piLeftOffset, ref short piTopOffset)
        {
            bool single = false;
            Init(ref pstrImagePath, ref pstrFileName, ref pstrFolderPath, ref single, ref piLeftOffset, ref piTopOffset);
            areas.Add(new Rectangle(piX, piY, piWidth, piHeight));
        }

        public void ShowAnswerForMultiHotspot(ref string pstrImagePath, ref string pstrFileName, ref string pstrAnswer, ref string pstrFolderPath, ref short piLeftOffset, ref short piTopOffset)
        {
            bool several = true;
            Init(ref pstrImagePath, ref pstrFileName, ref pstrFolderPath, ref several, ref piLeftOffset, ref piTopOffset);
            foreach (string area in pstrAnswer.Split(new[] { "|^" }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] ltwh = area.Split(',');
                areas.Add(new Rectangle(int.Parse(ltwh[0]), int.Parse(ltwh[1]), int.Parse(ltwh[2]), int.Parse(ltwh[3])));
            }
        }

        public string CompileAnswer()
        {
            return string.Join("|^", points.ConvertAll(p => p.X + "x" + p.Y));
        }

        public string Changed()
        {
            return changed ? "1" : "0";
        }

        public void ResetThisCtrl()
        {
            points.Clear();
            areas.Clear();
            if (picture != null)
                picture.Dispose();
            picture = null;
            changed = false;
            Invalidate();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (!EnabledState)
                return;
            Select();
            Point click = new Point(e.X - offset.X, e.Y - offset.Y);
            int near = points.FindIndex(p => Math.Abs(p.X - click.X) <= 5 && Math.Abs(p.Y - click.Y) <= 5);
            if (!multiple)
                points.Clear();
            else if (near >= 0)
                points.RemoveAt(near);
            if (!multiple || near < 0)
                points.Add(click);
            changed = true;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.TranslateTransform(offset.X, offset.Y);
            if (picture != null)
                e.Graphics.DrawImage(picture, new Rectangle(Point.Empty, picture.Size));
            using (Brush brush = new SolidBrush(Color.FromArgb(96, Color.LimeGreen)))
                foreach (Rectangle area in areas)
                {
                    e.Graphics.FillRectangle(brush, area);
                    e.Graphics.DrawRectangle(Pens.DarkGreen, area);
                }
            using (Pen pen = new Pen(Color.Red, 2))
                foreach (Point point in points)
                {
                    e.Graphics.DrawEllipse(pen, point.X - 5, point.Y - 5, 10, 10);
                    e.Graphics.DrawLine(pen, point.X - 8, point.Y, point.X + 8, point.Y);
                    e.Graphics.DrawLine(pen, point.X, point.Y - 8, point.X, point.Y + 8);
                }
        }
    }
}
