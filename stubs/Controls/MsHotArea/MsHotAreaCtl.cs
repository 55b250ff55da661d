// Stand-in for the MsHotArea ActiveX control (the hot area question; created by AxMsHotArea.AxMsHotAreaCtl
// through the ActiveX host stand-in). It shows the picture with its targets, polygons given as
// "X,Y,X,Y,...|X,Y,..." in pixels of the picture; clicking a target selects it, clicking it again clears
// it. Init gives no target names, so each target is named by its position (1, 2, ...) until ShowAnswer
// gives the names with the answer ("Name,Selected;..." in target order). CompileAnswer returns every
// target as <Target Name Selected/> (Selected "1" or "0", as the question marks them), as VeldaNix
// scores it.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Xml.Linq;

namespace StandIn
{
    [Guid("a996d39e-4b44-477e-8b77-5291867198a6")]
    public class MsHotAreaCtl : UserControl, MsHotArea._MsHotAreaCtl
    {
        private class Target
        {
            public string Name;
            public bool Selected;
            public Point[] Points;
        }

        private readonly PictureBox picture = new PictureBox();
        private readonly List<Target> targets = new List<Target>();

        public MsHotAreaCtl()
        {
            AutoScroll = true;
            picture.SizeMode = PictureBoxSizeMode.AutoSize;
            picture.Paint += Picture_Paint;
            picture.MouseDown += Picture_MouseDown;
            Controls.Add(picture);
            EnabledState = true;
        }

        public bool EnabledState { get; set; }

        public void Init(ref string pstrGraphicsPath, ref string pstrImagePath, ref string pstrTargets)
        {
            ResetThisCtrl();
            string file = (pstrGraphicsPath + "\\" + pstrImagePath.TrimStart('\\', '/')).Replace('\\', '/');
            picture.Image = File.Exists(file) ? Image.FromFile(file) : null;
            foreach (string polygon in pstrTargets.Split('|'))
            {
                string[] numbers = polygon.Split(',');
                Point[] points = new Point[numbers.Length / 2];
                for (int i = 0; i < points.Length; i++)
                    points[i] = new Point(Number(numbers[2 * i]), Number(numbers[2 * i + 1]));
                if (points.Length > 0)
                    targets.Add(new Target { Name = (targets.Count + 1).ToString(), Points = points });
            }
            picture.Invalidate();
        }

        public void ResetThisCtrl()
        {
            targets.Clear();
            if (picture.Image != null)
                picture.Image.Dispose();
            picture.Image = null;
        }

        public void ShowAnswer(ref string pstrGraphicsPath, ref string pstrImagePath, ref string pstrTargets, ref string pstrAnswer)
        {
            Init(ref pstrGraphicsPath, ref pstrImagePath, ref pstrTargets);
            string[] records = pstrAnswer.Split(';');
            for (int i = 0; i < records.Length && i < targets.Count; i++)
            {
                string[] fields = records[i].Split(',');
                if (fields.Length < 2)
                    continue;
                targets[i].Name = fields[0];
                targets[i].Selected = fields[1] == "1" || string.Equals(fields[1], "True", StringComparison.OrdinalIgnoreCase);
            }
        }

        public string CompileAnswer()
        {
            XElement answer = new XElement("answer");
            foreach (Target target in targets)
                answer.Add(new XElement("Target", new XAttribute("Name", target.Name), new XAttribute("Selected", target.Selected ? "1" : "0")));
            return answer.ToString(SaveOptions.DisableFormatting);
        }

        private void Picture_MouseDown(object sender, MouseEventArgs e)
        {
            if (!EnabledState)
                return;
            Select();
            Target target = targets.FindLast(t => Contains(t, e.Location));
            if (target == null)
                return;
            target.Selected = !target.Selected;
            picture.Invalidate();
        }

        private void Picture_Paint(object sender, PaintEventArgs e)
        {
            using (Brush brush = new SolidBrush(Color.FromArgb(96, Color.Blue)))
            using (Pen pen = new Pen(Color.Blue, 2))
                foreach (Target target in targets)
                {
                    if (target.Selected)
                        e.Graphics.FillPolygon(brush, target.Points);
                    e.Graphics.DrawPolygon(pen, target.Points);
                }
        }

        private static bool Contains(Target target, Point point)
        {
            using (GraphicsPath path = new GraphicsPath())
            {
                path.AddPolygon(target.Points);
                return path.IsVisible(point);
            }
        }

        private static int Number(string text)
        {
            return (int)double.Parse(text, CultureInfo.InvariantCulture);
        }
    }
}
