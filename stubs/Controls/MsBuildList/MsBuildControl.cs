// Stand-in for the build-list ActiveX control (MsBuildList, the OCX behind AxMsBuildList.AxMsBuildControl),
// which COM cannot create here. Two labelled lists: the user moves items from the selection list into the
// answer list (Add/Remove buttons, double-click or drag), and CompileAnswer returns the answer list as
// <answeritemtext> XML, the form VeldaNix scores. The build-and-reorder and reorder stand-ins derive from
// it and turn on the Up/Down buttons.
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using System.Windows.Forms;

namespace StandIn
{
    [Guid("7931c434-f4ba-4772-933c-995e4ea688cb")]
    [ComVisible(true)]
    public class MsBuildControl : UserControl, MsBuildList._MsBuildControl
    {
        protected readonly Label lblList2 = new Label { Dock = DockStyle.Fill, AutoSize = true };
        protected readonly Label lblList1 = new Label { Dock = DockStyle.Fill, AutoSize = true };
        protected readonly ListBox lstList2 = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        protected readonly ListBox lstList1 = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        private readonly FlowLayoutPanel moveButtons = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true };
        private readonly FlowLayoutPanel orderButtons = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true };
        private bool enabledState = true;
        private bool selection = true;
        private Point dragStart;
        private int dragIndex = -1;

        public MsBuildControl() : this(false)
        {
        }

        /// <summary>
        /// With pblnOrdered the Up/Down buttons move the selected answer item.
        /// </summary>
        protected MsBuildControl(bool pblnOrdered)
        {
            TableLayoutPanel table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 4, RowCount = 2 };
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            table.RowStyles.Add(new RowStyle(SizeType.AutoSize));
            table.RowStyles.Add(new RowStyle(SizeType.Percent, 100));
            moveButtons.Controls.Add(NewButton("Add >", delegate { MoveItem(lstList2, lstList1); }));
            moveButtons.Controls.Add(NewButton("< Remove", delegate { MoveItem(lstList1, lstList2); }));
            orderButtons.Controls.Add(NewButton("Up", delegate { MoveSelected(-1); }));
            orderButtons.Controls.Add(NewButton("Down", delegate { MoveSelected(1); }));
            orderButtons.Visible = pblnOrdered;
            table.Controls.Add(lblList2, 0, 0);
            table.Controls.Add(lblList1, 2, 0);
            table.Controls.Add(lstList2, 0, 1);
            table.Controls.Add(moveButtons, 1, 1);
            table.Controls.Add(lstList1, 2, 1);
            table.Controls.Add(orderButtons, 3, 1);
            Controls.Add(table);
            lstList2.DoubleClick += delegate { MoveItem(lstList2, lstList1); };
            lstList1.DoubleClick += delegate { MoveItem(lstList1, lstList2); };
            foreach (ListBox list in new[] { lstList2, lstList1 })
            {
                list.AllowDrop = true;
                list.MouseDown += delegate(object sender, MouseEventArgs e) { dragStart = e.Location; dragIndex = ((ListBox)sender).IndexFromPoint(e.Location); };
                list.MouseMove += List_MouseMove;
                list.DragEnter += delegate(object sender, DragEventArgs e) { e.Effect = e.Data.GetData(typeof(ListBox)) == (sender == lstList1 ? lstList2 : lstList1) ? DragDropEffects.Move : DragDropEffects.None; };
                list.DragDrop += delegate(object sender, DragEventArgs e) { MoveItem((ListBox)e.Data.GetData(typeof(ListBox)), (ListBox)sender); };
            }
        }

        /// <summary>
        /// Hides the selection list and its buttons, for a control that only orders one list.
        /// </summary>
        protected void HideSelectionList()
        {
            selection = false;
            lblList2.Visible = false;
            lstList2.Visible = false;
            moveButtons.Visible = false;
            ((TableLayoutPanel)lstList2.Parent).ColumnStyles[0] = new ColumnStyle(SizeType.Absolute, 0);
        }

        public bool EnabledState
        {
            get { return enabledState; }
            set
            {
                enabledState = value;
                foreach (Control button in moveButtons.Controls)
                    button.Enabled = value;
                foreach (Control button in orderButtons.Controls)
                    button.Enabled = value;
            }
        }

        public void Init(ref string pstrList2Label, ref string pstrList1Label, ref string pstrListItems)
        {
            ResetThisCtrl();
            lblList2.Text = pstrList2Label;
            lblList1.Text = pstrList1Label;
            lstList2.Items.AddRange(SplitList(pstrListItems));
        }

        public void ResetThisCtrl()
        {
            lblList2.Text = "";
            lblList1.Text = "";
            lstList2.Items.Clear();
            lstList1.Items.Clear();
        }

        /// <summary>
        /// Shows the items, with those of the answer moved, in its order, into the answer list.
        /// </summary>
        public void ShowAnswer(ref string pstrList2Label, ref string pstrList1Label, ref string pstrListItems, ref string pstrListAnswer, ref bool pblnEnabledState)
        {
            Init(ref pstrList2Label, ref pstrList1Label, ref pstrListItems);
            foreach (string item in SplitList(pstrListAnswer))
            {
                lstList2.Items.Remove(item);
                lstList1.Items.Add(item);
            }
            EnabledState = pblnEnabledState;
        }

        public string Changed()
        {
            return (string)CompileAnswer();
        }

        public object CompileAnswer()
        {
            StringBuilder xml = new StringBuilder("<answer>");
            foreach (object item in lstList1.Items)
                xml.Append("<answeritemtext>").Append(SecurityElement.Escape(item.ToString())).Append("</answeritemtext>");
            return xml.Append("</answer>").ToString();
        }

        protected static string[] SplitList(string pstrList)
        {
            return string.IsNullOrEmpty(pstrList) ? new string[0] : pstrList.Split(',');
        }

        private static Button NewButton(string caption, EventHandler click)
        {
            Button button = new Button { Text = caption, AutoSize = true };
            button.Click += click;
            return button;
        }

        private void MoveItem(ListBox from, ListBox to)
        {
            if (!enabledState || !selection || from.SelectedIndex < 0)
                return;
            object item = from.SelectedItem;
            from.Items.RemoveAt(from.SelectedIndex);
            to.SelectedIndex = to.Items.Add(item);
        }

        private void MoveSelected(int offset)
        {
            int index = lstList1.SelectedIndex;
            if (!enabledState || index < 0 || index + offset < 0 || index + offset >= lstList1.Items.Count)
                return;
            object item = lstList1.Items[index];
            lstList1.Items.RemoveAt(index);
            lstList1.Items.Insert(index + offset, item);
            lstList1.SelectedIndex = index + offset;
        }

        private void List_MouseMove(object sender, MouseEventArgs e)
        {
            ListBox list = (ListBox)sender;
            if (enabledState && e.Button == MouseButtons.Left && dragIndex >= 0
                && (Math.Abs(e.X - dragStart.X) > SystemInformation.DragSize.Width || Math.Abs(e.Y - dragStart.Y) > SystemInformation.DragSize.Height))
            {
                // The list moves its selection with the mouse; the drag takes the item pressed on.
                list.SelectedIndex = dragIndex;
                dragIndex = -1;
                list.DoDragDrop(new DataObject(typeof(ListBox).FullName, list), DragDropEffects.Move);
            }
        }
    }
}
