// Stand-in for the create-a-tree ActiveX control (MsCreateATree, the OCX behind
// AxMsCreateATree.AxMsCreateATreeControl), which COM cannot create here. A labelled list of items beside a
// labelled tree built from the question's nodes ("caption,parent,image" joined by ";"; a parent names
// another node's caption, any other parent puts the node at the top). The user drags an item onto a node,
// or selects both and presses Add, to put the item under that node (as a "green" node, the kind the
// question's tree leaves out for the answer); Remove takes an added node away. CompileAnswer returns the
// added nodes as <answernode caption parent image/> XML, the form VeldaNix scores.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using System.Windows.Forms;

namespace StandIn
{
    [Guid("bfe5eb72-361c-49dd-851d-15a2b12c6759")]
    [ComVisible(true)]
    public class MsCreateATreeControl : UserControl, MsCreateATree._MsCreateATreeControl
    {
        private const string ANSWER_IMAGE = "green";

        private readonly Label lblList = new Label { Dock = DockStyle.Fill, AutoSize = true };
        private readonly Label lblTree = new Label { Dock = DockStyle.Fill, AutoSize = true };
        private readonly ListBox lstItems = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
        private readonly TreeView tvwTree = new TreeView { Dock = DockStyle.Fill, HideSelection = false, AllowDrop = true, ImageList = new ImageList() };
        private readonly FlowLayoutPanel buttons = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, AutoSize = true };
        private bool enabledState = true;
        private Point dragStart;
        private int dragIndex = -1;

        public MsCreateATreeControl()
        {
            TableLayoutPanel table = new TableLayoutPanel { Dock = DockStyle.Fill, ColumnCount = 3, RowCount = 2 };
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.AutoSize));
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50));
            table.RowStyles.Add(new RowStyle(SizeType.AutoSize));
            table.RowStyles.Add(new RowStyle(SizeType.Percent, 100));
            Button add = new Button { Text = "Add >", AutoSize = true };
            add.Click += delegate { AddItem(tvwTree.SelectedNode); };
            Button remove = new Button { Text = "< Remove", AutoSize = true };
            remove.Click += delegate { RemoveNode(tvwTree.SelectedNode); };
            buttons.Controls.Add(add);
            buttons.Controls.Add(remove);
            table.Controls.Add(lblList, 0, 0);
            table.Controls.Add(lblTree, 2, 0);
            table.Controls.Add(lstItems, 0, 1);
            table.Controls.Add(buttons, 1, 1);
            table.Controls.Add(tvwTree, 2, 1);
            Controls.Add(table);
            lstItems.MouseDown += delegate(object sender, MouseEventArgs e) { dragStart = e.Location; dragIndex = lstItems.IndexFromPoint(e.Location); };
            lstItems.MouseMove += Items_MouseMove;
            tvwTree.DragEnter += Tree_DragOver;
            tvwTree.DragOver += Tree_DragOver;
            tvwTree.DragDrop += delegate(object sender, DragEventArgs e) { AddItem(NodeAt(e)); };
        }

        public bool EnabledState
        {
            get { return enabledState; }
            set
            {
                enabledState = value;
                foreach (Control button in buttons.Controls)
                    button.Enabled = value;
            }
        }

        public void Init(ref string pstrListHeader, ref string pstrList, ref string pstrTreeHeader, ref string pstrTreeNodeData)
        {
            ResetThisCtrl();
            lblList.Text = pstrListHeader;
            lblTree.Text = pstrTreeHeader;
            if (!string.IsNullOrEmpty(pstrList))
                lstItems.Items.AddRange(pstrList.Split(','));
            AddNodes(pstrTreeNodeData, false);
        }

        public void ResetThisCtrl()
        {
            lblList.Text = "";
            lblTree.Text = "";
            lstItems.Items.Clear();
            tvwTree.Nodes.Clear();
        }

        public void ShowAnswer(ref string pstrListHeader, ref string pstrList, ref string pstrTreeHeader, ref string pstrTreeNodeData, ref string pstrAnswerData, ref bool pblnEnabledState)
        {
            Init(ref pstrListHeader, ref pstrList, ref pstrTreeHeader, ref pstrTreeNodeData);
            AddNodes(pstrAnswerData, true);
            EnabledState = pblnEnabledState;
        }

        public string CompileAnswer()
        {
            StringBuilder xml = new StringBuilder("<answer>");
            AppendAnswerNodes(tvwTree.Nodes, xml);
            return xml.Append("</answer>").ToString();
        }

        public string Changed()
        {
            return CompileAnswer();
        }

        /// <summary>
        /// Adds the nodes "caption,parent,image;…", each under the first node whose caption is its
        /// parent, taking first those whose parent is already there or comes nowhere in the data.
        /// </summary>
        private void AddNodes(string pstrNodeData, bool pblnAnswer)
        {
            List<string[]> pending = new List<string[]>();
            foreach (string node in (pstrNodeData ?? "").Split(';'))
                if (node != "")
                    pending.Add((node + ",,").Split(','));
            while (pending.Count > 0)
            {
                string[] next = pending.Find(n => FindNode(tvwTree.Nodes, n[1]) != null || !pending.Exists(p => p[0] == n[1])) ?? pending[0];
                pending.Remove(next);
                AddNode(FindNode(tvwTree.Nodes, next[1]), next[0], next[2], pblnAnswer);
            }
        }

        private TreeNode AddNode(TreeNode parent, string caption, string image, bool answer)
        {
            if (!tvwTree.ImageList.Images.ContainsKey(image))
            {
                Color color = Color.FromName(image);
                Bitmap square = new Bitmap(16, 16);
                using (Graphics graphics = Graphics.FromImage(square))
                    graphics.FillRectangle(new SolidBrush(color.IsKnownColor ? color : Color.Gray), 3, 3, 10, 10);
                tvwTree.ImageList.Images.Add(image, square);
            }
            TreeNode node = new TreeNode(caption) { Name = image, ImageKey = image, SelectedImageKey = image, Tag = answer };
            (parent == null ? tvwTree.Nodes : parent.Nodes).Add(node);
            if (parent != null)
                parent.Expand();
            return node;
        }

        private static TreeNode FindNode(TreeNodeCollection nodes, string caption)
        {
            foreach (TreeNode node in nodes)
            {
                TreeNode found = node.Text == caption ? node : FindNode(node.Nodes, caption);
                if (found != null)
                    return found;
            }
            return null;
        }

        private static void AppendAnswerNodes(TreeNodeCollection nodes, StringBuilder xml)
        {
            foreach (TreeNode node in nodes)
            {
                if ((bool)node.Tag)
                    xml.AppendFormat("<answernode caption=\"{0}\" parent=\"{1}\" image=\"{2}\"/>", SecurityElement.Escape(node.Text),
                        SecurityElement.Escape(node.Parent == null ? "" : node.Parent.Text), SecurityElement.Escape(node.Name));
                AppendAnswerNodes(node.Nodes, xml);
            }
        }

        private void AddItem(TreeNode parent)
        {
            if (enabledState && parent != null && lstItems.SelectedItem != null)
                tvwTree.SelectedNode = AddNode(parent, (string)lstItems.SelectedItem, ANSWER_IMAGE, true);
        }

        private void RemoveNode(TreeNode node)
        {
            if (enabledState && node != null && (bool)node.Tag)
                node.Remove();
        }

        private TreeNode NodeAt(DragEventArgs e)
        {
            return tvwTree.GetNodeAt(tvwTree.PointToClient(new Point(e.X, e.Y)));
        }

        private void Items_MouseMove(object sender, MouseEventArgs e)
        {
            if (enabledState && e.Button == MouseButtons.Left && dragIndex >= 0
                && (Math.Abs(e.X - dragStart.X) > SystemInformation.DragSize.Width || Math.Abs(e.Y - dragStart.Y) > SystemInformation.DragSize.Height))
            {
                // The list moves its selection with the mouse; the drag takes the item pressed on.
                lstItems.SelectedIndex = dragIndex;
                dragIndex = -1;
                lstItems.DoDragDrop(lstItems.SelectedItem, DragDropEffects.Copy);
            }
        }

        private void Tree_DragOver(object sender, DragEventArgs e)
        {
            TreeNode node = NodeAt(e);
            e.Effect = node == null ? DragDropEffects.None : DragDropEffects.Copy;
            if (node != null)
                tvwTree.SelectedNode = node;
        }
    }
}
