// Stand-in for the drop-and-connect ActiveX control (MsDropConnect, the OCX behind
// AxMsDropConnect.AxMsDropConnectCtrl), which COM cannot create here. A list of objects, the relation
// description with a choice of relation captions, and a work area. The user drops objects on the work
// area (drag, or double-click an object to place it) and moves them there; clicking two placed objects
// and pressing Connect links the first to the second with the chosen relation (both ways when ticked);
// Remove takes away the links between the two, or else the last clicked object. CompileAnswer returns
// every link as <objectrelation object1 source1 target1 relation object2 source2 target2 object1position
// object2position relationposition/> XML, the form VeldaNix scores: source/target are "1" or "0" for
// whether a link starts at / points to that end, positions are the objects' top-left corners and the
// link's middle as "XxY".
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using System.Windows.Forms;

namespace StandIn
{
    [Guid("5dfe7de1-4863-4975-86cd-d7e8cfd7b0e9")]
    [ComVisible(true)]
    public class MsDropConnectCtrl : UserControl, MsDropConnect._MsDropConnectCtrl
    {
        private class Placed
        {
            public string Caption;
            public Rectangle Bounds;
        }

        private class Link
        {
            public Placed Object1, Object2;
            public string Relation;
            public bool BothWays;
        }

        private class WorkArea : Panel
        {
            public WorkArea()
            {
                DoubleBuffered = true;
                ResizeRedraw = true;
            }
        }

        private readonly ListBox lstObjects = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        private readonly Label lblRelation = new Label { Dock = DockStyle.Fill, AutoSize = true };
        private readonly ComboBox cboRelation = new ComboBox { Dock = DockStyle.Fill, DropDownStyle = ComboBoxStyle.DropDownList };
        private readonly CheckBox chkBothWays = new CheckBox { Text = "Both ways", AutoSize = true };
        private readonly Button cmdConnect = new Button { Text = "Connect", AutoSize = true };
        private readonly Button cmdRemove = new Button { Text = "Remove", AutoSize = true };
        private readonly WorkArea picWorkArea = new WorkArea { Dock = DockStyle.Fill, BackColor = Color.White, BorderStyle = BorderStyle.FixedSingle, AllowDrop = true };
        private readonly List<Placed> placed = new List<Placed>();
        private readonly List<Link> links = new List<Link>();
        private Placed first, second, moving;
        private Point dragStart;
        private int dragIndex = -1;
        private bool enabledState = true;

        public MsDropConnectCtrl()
        {
            TableLayoutPanel table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 2, RowCount = 5 };
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 30));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 70));
            table.RowStyles.Add(new RowStyle(SizeType.Percent, 100));
            for (int row = 1; row < 5; row++)
                table.RowStyles.Add(new RowStyle(SizeType.AutoSize));
            FlowLayoutPanel buttons = new FlowLayoutPanel { AutoSize = true };
            buttons.Controls.AddRange(new Control[] { cmdConnect, cmdRemove });
            table.Controls.Add(lstObjects, 0, 0);
            table.Controls.Add(lblRelation, 0, 1);
            table.Controls.Add(cboRelation, 0, 2);
            table.Controls.Add(chkBothWays, 0, 3);
            table.Controls.Add(buttons, 0, 4);
            table.Controls.Add(picWorkArea, 1, 0);
            table.SetRowSpan(picWorkArea, 5);
            Controls.Add(table);
            cmdConnect.Click += delegate { Connect(); };
            cmdRemove.Click += delegate { Remove(); };
            lstObjects.DoubleClick += delegate { Place((string)lstObjects.SelectedItem, Point.Empty); };
            lstObjects.MouseDown += delegate(object sender, MouseEventArgs e) { dragStart = e.Location; dragIndex = lstObjects.IndexFromPoint(e.Location); };
            lstObjects.MouseMove += Objects_MouseMove;
            picWorkArea.DragEnter += delegate(object sender, DragEventArgs e) { e.Effect = e.Data.GetDataPresent(typeof(string)) ? DragDropEffects.Copy : DragDropEffects.None; };
            picWorkArea.DragDrop += delegate(object sender, DragEventArgs e) { Place((string)e.Data.GetData(typeof(string)), picWorkArea.PointToClient(new Point(e.X, e.Y))); };
            picWorkArea.MouseDown += WorkArea_MouseDown;
            picWorkArea.MouseMove += WorkArea_MouseMove;
            picWorkArea.MouseUp += delegate { moving = null; };
            picWorkArea.Paint += WorkArea_Paint;
        }

        public bool EnabledState
        {
            get { return enabledState; }
            set
            {
                enabledState = value;
                cmdConnect.Enabled = value;
                cmdRemove.Enabled = value;
                cboRelation.Enabled = value;
                chkBothWays.Enabled = value;
            }
        }

        public void Init(ref string pstrObjects, ref string pstrRelationDescription, ref string pstrRelations)
        {
            ResetThisCtrl();
            lstObjects.Items.AddRange(SplitList(pstrObjects, ','));
            lblRelation.Text = pstrRelationDescription;
            cboRelation.Items.AddRange(SplitList(pstrRelations, ','));
            if (cboRelation.Items.Count > 0)
                cboRelation.SelectedIndex = 0;
        }

        public void ResetThisCtrl()
        {
            lstObjects.Items.Clear();
            lblRelation.Text = "";
            cboRelation.Items.Clear();
            chkBothWays.Checked = false;
            placed.Clear();
            links.Clear();
            first = second = moving = null;
            picWorkArea.Invalidate();
        }

        /// <summary>
        /// Places the objects of each relation (one object per caption and position; without a
        /// position, the first with that caption, or a new one laid out in a grid) and links them.
        /// </summary>
        public void ShowAnswer(ref string pstrObjects, ref string pstrRelationDescription, ref string pstrRelations, ref string pstrAnswerData, ref bool pblnEnabledState)
        {
            Init(ref pstrObjects, ref pstrRelationDescription, ref pstrRelations);
            foreach (string relation in SplitList(pstrAnswerData, ';'))
            {
                string[] fields = (relation + ",,,,,,,,,").Split(',');
                links.Add(new Link { Object1 = Find(fields[0], fields[7]), Relation = fields[3], Object2 = Find(fields[4], fields[8]), BothWays = IsSet(fields[2]) && IsSet(fields[5]) });
            }
            EnabledState = pblnEnabledState;
            picWorkArea.Invalidate();
        }

        public string Changed()
        {
            return CompileAnswer();
        }

        public string CompileAnswer()
        {
            StringBuilder xml = new StringBuilder("<answer>");
            foreach (Link link in links)
                xml.AppendFormat("<objectrelation object1=\"{0}\" source1=\"1\" target1=\"{1}\" relation=\"{2}\" object2=\"{3}\" source2=\"{1}\" target2=\"1\" object1position=\"{4}\" object2position=\"{5}\" relationposition=\"{6}\"/>",
                    SecurityElement.Escape(link.Object1.Caption), link.BothWays ? "1" : "0", SecurityElement.Escape(link.Relation), SecurityElement.Escape(link.Object2.Caption),
                    Position(link.Object1.Bounds.Location), Position(link.Object2.Bounds.Location), Position(Middle(link)));
            return xml.Append("</answer>").ToString();
        }

        private static string[] SplitList(string pstrList, char delimiter)
        {
            return string.IsNullOrEmpty(pstrList) ? new string[0] : pstrList.Split(delimiter);
        }

        private static bool IsSet(string flag)
        {
            return flag == "1" || string.Equals(flag, "true", StringComparison.OrdinalIgnoreCase);
        }

        private static string Position(Point point)
        {
            return point.X + "x" + point.Y;
        }

        private static Point Center(Placed item)
        {
            return new Point(item.Bounds.X + item.Bounds.Width / 2, item.Bounds.Y + item.Bounds.Height / 2);
        }

        private static Point Middle(Link link)
        {
            Point center1 = Center(link.Object1), center2 = Center(link.Object2);
            return new Point((center1.X + center2.X) / 2, (center1.Y + center2.Y) / 2);
        }

        private Placed Find(string caption, string position)
        {
            foreach (Placed item in placed)
                if (item.Caption == caption && (position == "" || Position(item.Bounds.Location) == position))
                    return item;
            string[] xy = position.ToLowerInvariant().Split('x');
            int x, y;
            return Add(caption, xy.Length == 2 && int.TryParse(xy[0], out x) && int.TryParse(xy[1], out y) ? new Point(x, y) : FreeSlot());
        }

        private Point FreeSlot()
        {
            return new Point(10 + placed.Count % 3 * 150, 10 + placed.Count / 3 * 60);
        }

        private Placed Add(string caption, Point location)
        {
            Placed item = new Placed { Caption = caption, Bounds = new Rectangle(location, new Size(Math.Max(80, TextRenderer.MeasureText(caption, Font).Width + 16), 30)) };
            placed.Add(item);
            return item;
        }

        private void Place(string caption, Point center)
        {
            if (!enabledState || caption == null)
                return;
            Placed item = Add(caption, center == Point.Empty ? FreeSlot() : center);
            if (center != Point.Empty)
                item.Bounds.Offset(-item.Bounds.Width / 2, -item.Bounds.Height / 2);
            first = second;
            second = item;
            picWorkArea.Invalidate();
        }

        private void Connect()
        {
            if (!enabledState || first == null || second == null || cboRelation.SelectedItem == null)
                return;
            links.Add(new Link { Object1 = first, Object2 = second, Relation = (string)cboRelation.SelectedItem, BothWays = chkBothWays.Checked });
            picWorkArea.Invalidate();
        }

        private void Remove()
        {
            if (!enabledState || second == null)
                return;
            if (links.RemoveAll(link => (link.Object1 == first && link.Object2 == second) || (link.Object1 == second && link.Object2 == first)) == 0)
            {
                links.RemoveAll(link => link.Object1 == second || link.Object2 == second);
                placed.Remove(second);
                second = null;
            }
            picWorkArea.Invalidate();
        }

        private void Objects_MouseMove(object sender, MouseEventArgs e)
        {
            if (enabledState && e.Button == MouseButtons.Left && dragIndex >= 0
                && (Math.Abs(e.X - dragStart.X) > SystemInformation.DragSize.Width || Math.Abs(e.Y - dragStart.Y) > SystemInformation.DragSize.Height))
            {
                // The list moves its selection with the mouse; the drag takes the item pressed on.
                lstObjects.SelectedIndex = dragIndex;
                dragIndex = -1;
                lstObjects.DoDragDrop(lstObjects.SelectedItem, DragDropEffects.Copy);
            }
        }

        private void WorkArea_MouseDown(object sender, MouseEventArgs e)
        {
            Placed hit = placed.FindLast(item => item.Bounds.Contains(e.Location));
            if (hit != null && hit != second)
            {
                first = second;
                second = hit;
            }
            moving = hit;
            dragStart = e.Location;
            picWorkArea.Invalidate();
        }

        private void WorkArea_MouseMove(object sender, MouseEventArgs e)
        {
            if (!enabledState || moving == null || e.Button != MouseButtons.Left)
                return;
            moving.Bounds.Offset(e.X - dragStart.X, e.Y - dragStart.Y);
            dragStart = e.Location;
            picWorkArea.Invalidate();
        }

        private void WorkArea_Paint(object sender, PaintEventArgs e)
        {
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            using (Pen pen = new Pen(Color.Black, 2) { CustomEndCap = new AdjustableArrowCap(5, 5) })
            {
                foreach (Link link in links)
                {
                    if (link.BothWays)
                        pen.CustomStartCap = new AdjustableArrowCap(5, 5);
                    else
                        pen.StartCap = LineCap.Flat;
                    e.Graphics.DrawLine(pen, Edge(link.Object2, link.Object1), Edge(link.Object1, link.Object2));
                    SizeF size = e.Graphics.MeasureString(link.Relation, Font);
                    Point middle = Middle(link);
                    RectangleF label = new RectangleF(middle.X - size.Width / 2, middle.Y - size.Height / 2, size.Width, size.Height);
                    e.Graphics.FillRectangle(Brushes.LightYellow, label);
                    e.Graphics.DrawString(link.Relation, Font, Brushes.Black, label);
                }
            }
            foreach (Placed item in placed)
            {
                e.Graphics.FillRectangle(item == second ? Brushes.LightSkyBlue : item == first ? Brushes.LightCyan : Brushes.Gainsboro, item.Bounds);
                e.Graphics.DrawRectangle(Pens.Black, item.Bounds);
                TextRenderer.DrawText(e.Graphics, item.Caption, Font, item.Bounds, Color.Black, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            }
        }

        /// <summary>
        /// Where the line from the other object's centre enters this object's box.
        /// </summary>
        private static Point Edge(Placed from, Placed to)
        {
            Point start = Center(from), end = Center(to);
            float dx = end.X - start.X, dy = end.Y - start.Y;
            if (dx == 0 && dy == 0)
                return end;
            float scale = Math.Min(dx == 0 ? float.MaxValue : to.Bounds.Width / 2f / Math.Abs(dx), dy == 0 ? float.MaxValue : to.Bounds.Height / 2f / Math.Abs(dy));
            return new Point((int)(end.X - dx * scale), (int)(end.Y - dy * scale));
        }
    }
}
