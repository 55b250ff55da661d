// Stand-in for the AxMSFlexGridLib wrapper of the MSFlexGrid ActiveX control: a WinForms control that keeps
// the cells (text, colours, bold/underline, picture, alignment), draws them, scrolls, and reports clicks,
// double-clicks and key presses on the current cell, with the members the forms call. Sizes are in twips.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using MSFlexGridLib;

namespace AxMSFlexGridLib
{
    public class DMSFlexGridEvents_KeyPressEvent
    {
        public short keyAscii;

        public DMSFlexGridEvents_KeyPressEvent(short keyAscii)
        {
            this.keyAscii = keyAscii;
        }
    }

    public delegate void DMSFlexGridEvents_KeyPressEventHandler(object sender, DMSFlexGridEvents_KeyPressEvent e);

    public class AxMSFlexGrid : UserControl, ISupportInitialize
    {
        private class Cell
        {
            public string Text = "";
            public Color BackColor = Color.Empty;
            public Color ForeColor = Color.Empty;
            public bool Bold;
            public bool Underline;
            public Image Picture;
            public short Alignment = 9;
            public short PictureAlignment;
        }

        private const int DefaultColWidth = 960;
        private readonly List<List<Cell>> cells = new List<List<Cell>>();
        private readonly List<int> rowHeights = new List<int>();
        private readonly List<int> colWidths = new List<int>();
        private int row;
        private int col;
        private int rowHeightMin;

        public AxMSFlexGrid()
        {
            DoubleBuffered = true;
            AutoScroll = true;
            base.BackColor = Color.White;
            BackColorFixed = SystemColors.Control;
            BackColorSel = SystemColors.Highlight;
            BackColorBkg = SystemColors.AppWorkspace;
            GridLines = GridLineSettings.flexGridFlat;
            FixedRows = 1;
            FixedCols = 1;
            Cols = 2;
            Rows = 2;
            HighLight = HighLightSettings.flexHighlightAlways;
        }

        public event EventHandler ClickEvent;
        public event EventHandler DblClick;
        public event DMSFlexGridEvents_KeyPressEventHandler KeyPressEvent;

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AllowUserResizeSettings AllowUserResizing { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool AllowBigSelection { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AppearanceSettings Appearance { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Color BackColorFixed { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Color BackColorSel { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Color BackColorBkg { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public HighLightSettings HighLight { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ScrollTrack { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public FocusRectSettings FocusRect { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public GridLineSettings GridLines { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool WordWrap { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public SelectionModeSettings SelectionMode { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int FixedRows { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int FixedCols { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ScrollBarsSettings ScrollBars
        {
            get { return AutoScroll ? ScrollBarsSettings.flexScrollBarBoth : ScrollBarsSettings.flexScrollBarNone; }
            set { AutoScroll = value != ScrollBarsSettings.flexScrollBarNone; }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public new BorderStyleSettings BorderStyle
        {
            get { return base.BorderStyle == System.Windows.Forms.BorderStyle.None ? BorderStyleSettings.flexBorderNone : BorderStyleSettings.flexBorderSingle; }
            set { base.BorderStyle = value == BorderStyleSettings.flexBorderNone ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int RowHeightMin
        {
            get { return rowHeightMin; }
            set { rowHeightMin = value; Changed(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int Rows
        {
            get { return cells.Count; }
            set
            {
                while (cells.Count > value) { cells.RemoveAt(cells.Count - 1); rowHeights.RemoveAt(rowHeights.Count - 1); }
                while (cells.Count < value) { cells.Add(NewRow()); rowHeights.Add(-1); }
                row = Math.Min(row, Math.Max(0, value - 1));
                Changed();
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int Cols
        {
            get { return colWidths.Count; }
            set
            {
                while (colWidths.Count > value) colWidths.RemoveAt(colWidths.Count - 1);
                while (colWidths.Count < value) colWidths.Add(-1);
                foreach (List<Cell> r in cells)
                {
                    while (r.Count > value) r.RemoveAt(r.Count - 1);
                    while (r.Count < value) r.Add(new Cell());
                }
                col = Math.Min(col, Math.Max(0, value - 1));
                Changed();
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int Row
        {
            get { return row; }
            set { CheckIndex(value, Rows); row = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int Col
        {
            get { return col; }
            set { CheckIndex(value, Cols); col = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Text
        {
            get { return Current.Text; }
            set { Current.Text = value ?? ""; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public short CellAlignment
        {
            get { return Current.Alignment; }
            set { Current.Alignment = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Color CellBackColor
        {
            get { return Current.BackColor; }
            set { Current.BackColor = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Color CellForeColor
        {
            get { return Current.ForeColor; }
            set { Current.ForeColor = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool CellFontBold
        {
            get { return Current.Bold; }
            set { Current.Bold = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool CellFontUnderline
        {
            get { return Current.Underline; }
            set { Current.Underline = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Image CellPicture
        {
            get { return Current.Picture; }
            set { Current.Picture = value; Invalidate(); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public short CellPictureAlignment
        {
            get { return Current.PictureAlignment; }
            set { Current.PictureAlignment = value; Invalidate(); }
        }

        private Cell Current
        {
            get { return cells[row][col]; }
        }

        public int get_ColWidth(int index)
        {
            return colWidths[index] < 0 ? DefaultColWidth : colWidths[index];
        }

        public void set_ColWidth(int index, int value)
        {
            colWidths[index] = value;
            Changed();
        }

        public int get_RowHeight(int index)
        {
            return Math.Max(rowHeights[index] < 0 ? PixelsToTwips(Font.Height + 4) : rowHeights[index], rowHeightMin);
        }

        // An index of -1 sets every row.
        public void set_RowHeight(int index, int value)
        {
            for (int i = 0; i < rowHeights.Count; i++)
                if (index == -1 || i == index)
                    rowHeights[i] = value;
            Changed();
        }

        // The item is the row's cell texts separated by tabs.
        public void AddItem(string item, object index = null)
        {
            List<Cell> r = NewRow();
            string[] texts = (item ?? "").Split('\t');
            for (int i = 0; i < texts.Length && i < r.Count; i++)
                r[i].Text = texts[i];
            int at = index == null ? cells.Count : Convert.ToInt32(index);
            cells.Insert(at, r);
            rowHeights.Insert(at, -1);
            Changed();
        }

        public void RemoveItem(int index)
        {
            CheckIndex(index, Rows);
            cells.RemoveAt(index);
            rowHeights.RemoveAt(index);
            row = Math.Min(row, Math.Max(0, cells.Count - 1));
            Changed();
        }

        // Clears the contents and formatting of every cell; the rows and columns stay.
        public void Clear()
        {
            for (int r = 0; r < cells.Count; r++)
                cells[r] = NewRow();
            Changed();
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.Clear(BackColorBkg);
            g.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y);
            int y = 0;
            for (int r = 0; r < cells.Count; r++)
            {
                int h = TwipsToPixels(get_RowHeight(r));
                int x = 0;
                for (int c = 0; c < colWidths.Count; c++)
                {
                    int w = TwipsToPixels(get_ColWidth(c));
                    DrawCell(g, cells[r][c], new Rectangle(x, y, w, h), r < FixedRows || c < FixedCols, IsSelected(r, c));
                    x += w;
                }
                y += h;
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            int r, c;
            if (CellAt(e.Location, out r, out c) && r >= FixedRows && c >= FixedCols)
            {
                row = r;
                col = c;
                Invalidate();
            }
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            if (ClickEvent != null)
                ClickEvent(this, EventArgs.Empty);
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (DblClick != null)
                DblClick(this, EventArgs.Empty);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (KeyPressEvent != null)
                KeyPressEvent(this, new DMSFlexGridEvents_KeyPressEvent((short)e.KeyChar));
        }

        protected override bool IsInputKey(Keys keyData)
        {
            return (keyData & Keys.KeyCode) == Keys.Up || (keyData & Keys.KeyCode) == Keys.Down || base.IsInputKey(keyData);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.Down && row < Rows - 1) Row = row + 1;
            else if (e.KeyCode == Keys.Up && row > FixedRows) Row = row - 1;
        }

        private bool IsSelected(int r, int c)
        {
            if (HighLight == HighLightSettings.flexHighlightNever || (HighLight == HighLightSettings.flexHighlightWithFocus && !Focused))
                return false;
            return r == row && (c == col || SelectionMode == SelectionModeSettings.flexSelectionByRow) && r >= FixedRows && c >= FixedCols;
        }

        private void DrawCell(Graphics g, Cell cell, Rectangle bounds, bool isFixed, bool selected)
        {
            Color back = selected ? BackColorSel : !cell.BackColor.IsEmpty ? cell.BackColor : isFixed ? BackColorFixed : BackColor;
            Color fore = selected ? SystemColors.HighlightText : !cell.ForeColor.IsEmpty ? cell.ForeColor : ForeColor;
            using (Brush b = new SolidBrush(back))
                g.FillRectangle(b, bounds);
            if (GridLines != GridLineSettings.flexGridNone || isFixed)
                g.DrawRectangle(SystemPens.ControlDark, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1);
            if (cell.Picture != null)
            {
                Size size = cell.Picture.Size;
                g.DrawImage(cell.Picture, Align(bounds, size, cell.PictureAlignment));
            }
            if (cell.Text.Length == 0)
                return;
            FontStyle style = (cell.Bold ? FontStyle.Bold : FontStyle.Regular) | (cell.Underline ? FontStyle.Underline : FontStyle.Regular);
            using (Font font = new Font(Font, style))
            {
                TextFormatFlags flags = TextFormatFlags.VerticalCenter | TextFormatFlags.NoPrefix | TextFormatFlags.EndEllipsis
                    | (WordWrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine);
                if (cell.Alignment >= 3 && cell.Alignment <= 5) flags |= TextFormatFlags.HorizontalCenter;
                else if (cell.Alignment >= 6 && cell.Alignment <= 8) flags |= TextFormatFlags.Right;
                Rectangle text = Rectangle.Inflate(bounds, -2, 0);
                TextRenderer.DrawText(g, cell.Text, font, text, fore, flags);
            }
        }

        // FlexGrid alignment codes: 0-2 left, 3-5 centre, 6-8 right; top, centre, bottom within each.
        private static Rectangle Align(Rectangle bounds, Size size, short alignment)
        {
            int h = alignment / 3, v = alignment % 3;
            int x = h == 1 ? bounds.X + (bounds.Width - size.Width) / 2 : h == 2 ? bounds.Right - size.Width : bounds.X;
            int y = v == 1 ? bounds.Y + (bounds.Height - size.Height) / 2 : v == 2 ? bounds.Bottom - size.Height : bounds.Y;
            return new Rectangle(new Point(x, y), size);
        }

        private bool CellAt(Point p, out int r, out int c)
        {
            p.Offset(-AutoScrollPosition.X, -AutoScrollPosition.Y);
            r = c = -1;
            for (int y = 0, i = 0; i < cells.Count; y += TwipsToPixels(get_RowHeight(i)), i++)
                if (p.Y >= y && p.Y < y + TwipsToPixels(get_RowHeight(i))) r = i;
            for (int x = 0, i = 0; i < colWidths.Count; x += TwipsToPixels(get_ColWidth(i)), i++)
                if (p.X >= x && p.X < x + TwipsToPixels(get_ColWidth(i))) c = i;
            return r >= 0 && c >= 0;
        }

        private List<Cell> NewRow()
        {
            List<Cell> r = new List<Cell>();
            for (int i = 0; i < colWidths.Count; i++)
                r.Add(new Cell());
            return r;
        }

        private void Changed()
        {
            int w = 0, h = 0;
            for (int i = 0; i < colWidths.Count; i++) w += TwipsToPixels(get_ColWidth(i));
            for (int i = 0; i < cells.Count; i++) h += TwipsToPixels(get_RowHeight(i));
            AutoScrollMinSize = new Size(w, h);
            Invalidate();
        }

        private static void CheckIndex(int value, int count)
        {
            if (value < 0 || value >= count)
                throw new ArgumentOutOfRangeException("value", "Subscript out of range");
        }

        private static readonly float Dpi = ScreenDpi();

        private static int TwipsToPixels(int twips)
        {
            return (int)Math.Round(twips * Dpi / 1440.0);
        }

        private static int PixelsToTwips(int pixels)
        {
            return (int)Math.Round(pixels * 1440.0 / Dpi);
        }

        private static float ScreenDpi()
        {
            using (Graphics g = Graphics.FromHwnd(IntPtr.Zero))
                return g.DpiX;
        }
    }
}
