// Stand-in for the MsConsole OCX (control class MsConsoleControl, CLSID F1A551E5-F75F-4510-92F5-EE17AF86537F),
// which can't be had here: a simulated screen (a dialog of a program) built from the question's XML. The user
// sets its values; CompileAnswer returns their state as the answer XML that VeldaNix scores
// (CXMLParser.ParseXMLConsoleAnswerCompare). The MsLiveScreen stand-in is this same control.
//
// The question XML and the answer XML have one format: any root element holding one <control> per control of
// the screen, in order (a frame before the controls inside it):
//   <screen>
//     <control><type>label</type><name>lblName</name><text>Computer name:</text><selected>0</selected>
//       <items/><left>8</left><top>12</top><width>110</width><height>20</height></control>
//     <control><type>combobox</type><name>cboRole</name><text></text><selected>0</selected>
//       <items><item>Client</item><isselected>0</isselected></items>
//       <items><item>Server</item><isselected>0</isselected></items> ...</control>
//   </screen>
// type: label, textbox, checkbox, optionbutton, combobox, listbox, frame, imagebox or tabstrip (any other shows
//   as a label). text: the typed text of a text box, the picture's file name in the graphics folder for an
//   imagebox, else the caption (empty for a list). selected: 1 when a check box or option button is on, else 0.
//   items: one per entry of a list or tab of a tab strip, the value first (in any element) and isselected 1 on
//   the chosen one; a control without entries has one empty <items/>.
// left, top, width, height: pixels on the screen; without them a control goes below the one before.
// Option buttons inside a frame are one group. The answer is the whole screen in the same format. The correct
// answer of a test holds the controls to compare, with the right values; the program also shows it as a screen.
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Xml;

namespace MsConsoleStandIn
{
    [Guid("F1A551E5-F75F-4510-92F5-EE17AF86537F")]
    public class MsConsoleControl : UserControl, MsConsole._MsConsoleControl
    {
        private readonly Panel screen = new Panel { Dock = DockStyle.Fill, AutoScroll = true };
        private readonly List<Control> controls = new List<Control>();
        private XmlDocument question = new XmlDocument();
        private string graphics = "";
        private string built = "";

        public MsConsoleControl()
        {
            Controls.Add(screen);
        }

        public bool EnabledState
        {
            get { return screen.Enabled; }
            set { screen.Enabled = value; }
        }

        public string Changed()
        {
            return CompileAnswer() == built ? "0" : "1";
        }

        public void Init(string pstrXml, bool pblnIsAnswer, string pstrGraphics)
        {
            graphics = pstrGraphics ?? "";
            LoadXMLQuestionData(pstrXml);
            BuildForm(pblnIsAnswer);
        }

        public void ResetThisCtrl()
        {
            screen.Controls.Clear();
            controls.Clear();
            question = new XmlDocument();
            built = "";
            EnabledState = true;
        }

        // Shows the screen an answer describes; with the flag off nothing on it can be changed.
        public void ShowAnswer(string pstrXml, bool pblnIsAnswer, string pstrGraphics)
        {
            Init(pstrXml, pblnIsAnswer, pstrGraphics);
            EnabledState = pblnIsAnswer;
        }

        public void BuildForm(bool pblnIsAnswer)
        {
            screen.Controls.Clear();
            controls.Clear();
            int nextTop = 8;
            foreach (XmlElement node in question.GetElementsByTagName("control"))
            {
                Control control = Create(node);
                control.Tag = node;
                control.Name = Value(node, "name");
                control.SetBounds(Number(node, "left", 8), Number(node, "top", nextTop),
                    Number(node, "width", control.Width), Number(node, "height", control.Height));
                nextTop = control.Bottom + 8;
                Control parent = screen;
                foreach (Control frame in controls)
                    if (frame is GroupBox && frame.Bounds.Contains(control.Location))
                    {
                        parent = frame;
                        control.Left -= frame.Left;
                        control.Top -= frame.Top;
                    }
                parent.Controls.Add(control);
                control.BringToFront();
                controls.Add(control);
            }
            built = CompileAnswer();
        }

        public void LoadXMLQuestionData(string pstrXml)
        {
            question = new XmlDocument();
            question.LoadXml(pstrXml);
        }

        public string CompileAnswer()
        {
            XmlDocument answer = new XmlDocument();
            XmlElement root = (XmlElement)answer.AppendChild(answer.CreateElement("screen"));
            foreach (Control control in controls)
            {
                XmlElement node = (XmlElement)root.AppendChild(answer.ImportNode((XmlElement)control.Tag, true));
                if (control is TextBox)
                    Child(node, "text").InnerText = control.Text;
                if (control is CheckBox || control is RadioButton)
                    Child(node, "selected").InnerText = (control is CheckBox ? ((CheckBox)control).Checked : ((RadioButton)control).Checked) ? "1" : "0";
                int chosen = control is ListControl ? ((ListControl)control).SelectedIndex : control is TabControl ? ((TabControl)control).SelectedIndex : -1;
                int index = 0;
                foreach (XmlElement item in node.SelectNodes("items"))
                    if (item.HasChildNodes)
                        Child(item, "isselected").InnerText = index++ == chosen ? "1" : "0";
            }
            return answer.OuterXml;
        }

        // The WinForms control that stands for one <control> of the screen, showing the values it holds.
        private Control Create(XmlElement node)
        {
            string text = Value(node, "text");
            bool selected = Value(node, "selected") == "1";
            List<string> entries = new List<string>();
            int chosen = -1;
            foreach (XmlElement item in node.SelectNodes("items"))
                if (item.HasChildNodes)
                {
                    if (Value(item, "isselected") == "1")
                        chosen = entries.Count;
                    entries.Add(item.FirstChild.InnerText);
                }
            switch (Value(node, "type").ToLowerInvariant())
            {
                case "textbox":
                    return new TextBox { Text = text };
                case "checkbox":
                    return new CheckBox { Text = text, Checked = selected };
                case "optionbutton":
                    return new RadioButton { Text = text, Checked = selected };
                case "frame":
                    return new GroupBox { Text = text };
                case "combobox":
                    ComboBox combo = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
                    combo.Items.AddRange(entries.ToArray());
                    combo.SelectedIndex = chosen;
                    return combo;
                case "listbox":
                    ListBox list = new ListBox { IntegralHeight = false };
                    list.Items.AddRange(entries.ToArray());
                    list.SelectedIndex = chosen;
                    return list;
                case "tabstrip":
                    TabControl tabs = new TabControl();
                    foreach (string entry in entries)
                        tabs.TabPages.Add(entry);
                    if (chosen >= 0)
                        tabs.SelectedIndex = chosen;
                    return tabs;
                case "imagebox":
                    string file = Path.Combine(graphics.Replace('\\', Path.DirectorySeparatorChar), text.TrimStart('\\', '/'));
                    return new PictureBox { SizeMode = PictureBoxSizeMode.StretchImage, Image = File.Exists(file) ? Image.FromFile(file) : null };
                default:
                    return new Label { Text = text };
            }
        }

        private static string Value(XmlElement node, string name)
        {
            XmlNode child = node.SelectSingleNode(name);
            return child == null ? "" : child.InnerText;
        }

        private static int Number(XmlElement node, string name, int fallback)
        {
            int number;
            return int.TryParse(Value(node, name), out number) ? number : fallback;
        }

        private static XmlElement Child(XmlElement node, string name)
        {
            return (XmlElement)node.SelectSingleNode(name) ?? (XmlElement)node.AppendChild(node.OwnerDocument.CreateElement(name));
        }
    }
}
