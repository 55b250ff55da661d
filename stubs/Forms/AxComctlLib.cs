// Stand-in for the AxComctlLib wrappers of the Common Controls ActiveX TabStrip and ProgressBar: WinForms
// controls with the members the forms call, handing on to a TabControl and a ProgressBar. OcxState is
// kept but carries nothing (Mono's AxHost.State holds no data).
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxComctlLib
{
    public class AxTabStrip : UserControl, ISupportInitialize
    {
        private bool selecting;

        public AxTabStrip()
        {
            Strip = new TabControl { Dock = DockStyle.Fill };
            Strip.SelectedIndexChanged += (s, e) => { if (!selecting) OnClickEvent(); };
            Controls.Add(Strip);
            Tabs = new ComctlLib.Tabs(this);
        }

        public event EventHandler ClickEvent;

        internal TabControl Strip { get; private set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ComctlLib.Tabs Tabs { get; private set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ComctlLib.Tab SelectedItem
        {
            get { return Strip.SelectedTab == null ? null : Tabs.ForPage(Strip.SelectedTab); }
            set
            {
                selecting = true;
                try { Strip.SelectedTab = value.Page; }
                finally { selecting = false; }
                OnClickEvent();
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ComctlLib.TabWidthStyleConstants TabWidthStyle
        {
            get { return Strip.SizeMode == TabSizeMode.Fixed ? ComctlLib.TabWidthStyleConstants.tabFixed : Strip.SizeMode == TabSizeMode.FillToRight ? ComctlLib.TabWidthStyleConstants.tabJustified : ComctlLib.TabWidthStyleConstants.tabNonJustified; }
            set { Strip.SizeMode = value == ComctlLib.TabWidthStyleConstants.tabFixed ? TabSizeMode.Fixed : value == ComctlLib.TabWidthStyleConstants.tabJustified ? TabSizeMode.FillToRight : TabSizeMode.Normal; }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected virtual void OnClickEvent()
        {
            if (ClickEvent != null)
                ClickEvent(this, EventArgs.Empty);
        }
    }

    public class AxProgressBar : UserControl, ISupportInitialize
    {
        private readonly ProgressBar bar = new ProgressBar { Dock = DockStyle.Fill, Minimum = 0, Maximum = 100 };

        public AxProgressBar()
        {
            Controls.Add(bar);
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public float Min
        {
            get { return bar.Minimum; }
            set { bar.Minimum = (int)value; }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public float Max
        {
            get { return bar.Maximum; }
            set { bar.Maximum = (int)value; }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public float Value
        {
            get { return bar.Value; }
            set { bar.Value = (int)value; }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }
    }
}
