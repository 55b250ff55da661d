// Stand-in for the MsSelectPlace ActiveX control (the select-and-place question; CLSID 44bb1b70-...,
// created by AxMsSelectPlace.AxMsSelectPlaceControl through the ActiveX host stand-in). It shows the
// background picture with its hot spots (from the answer data "left,top,width,height,image;...", in
// pixels of the picture) and, beside it, the images to place. The user picks an image and clicks a hot
// spot to place it there; clicking a hot spot with no image picked empties it. CompileAnswer returns
// the hot spots as <hotspot left top width height image/> elements, as VeldaNix scores them.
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
    [Guid("44bb1b70-992e-4c23-b449-fa8e487242bb")]
    public class MsSelectPlaceControl : UserControl, MsSelectPlace._MsSelectPlaceControl
    {
        private class HotSpot
        {
            public string[] Fields; // left, top, width, height, image
            public Rectangle Bounds;
        }

        private readonly FlowLayoutPanel tray = new FlowLayoutPanel();
        private readonly Panel scroller = new Panel();
        private readonly PictureBox board = new PictureBox();
        private readonly List<HotSpot> hotSpots = new List<HotSpot>();
        private readonly Dictionary<string, Image> images = new Dictionary<string, Image>(StringComparer.OrdinalIgnoreCase);
        private string imageFolder;
        private PictureBox picked;
        private bool changed;

        public MsSelectPlaceControl()
        {
            tray.Dock = DockStyle.Right;
            tray.Width = 120;
            tray.FlowDirection = FlowDirection.TopDown;
            tray.WrapContents = false;
            tray.AutoScroll = true;
            scroller.Dock = DockStyle.Fill;
            scroller.AutoScroll = true;
            board.SizeMode = PictureBoxSizeMode.AutoSize;
            board.Paint += Board_Paint;
            board.MouseDown += Board_MouseDown;
            scroller.Controls.Add(board);
            Controls.Add(scroller);
            Controls.Add(tray);
            EnabledState = true;
        }

        public bool EnabledState { get; set; }

        public void Init(ref string pstrImagePath, ref string pstrBackgroundImagePath, ref string pstrImagePaths, ref string pstrAnswerData, ref bool pblnAnswerMode, ref string pstrFolderPath)
        {
            ResetThisCtrl();
            imageFolder = pstrImagePath;
            board.Image = Picture(pstrFolderPath, pstrBackgroundImagePath);
            foreach (string name in pstrImagePaths.Split(','))
                if (name != "")
                {
                    PictureBox item = new PictureBox { Size = new Size(96, 72), SizeMode = PictureBoxSizeMode.Zoom, BorderStyle = BorderStyle.FixedSingle, Tag = name, Image = Picture(imageFolder, name) };
                    item.MouseDown += TrayItem_MouseDown;
                    tray.Controls.Add(item);
                }
            foreach (string record in pstrAnswerData.Split(';'))
            {
                string[] fields = record.Split(',');
                if (fields.Length < 5)
                    continue;
                if (!pblnAnswerMode)
                    fields[4] = "";
                hotSpots.Add(new HotSpot { Fields = fields, Bounds = new Rectangle(Number(fields[0]), Number(fields[1]), Number(fields[2]), Number(fields[3])) });
            }
            board.Invalidate();
        }

        public void ResetThisCtrl()
        {
            // The images' boxes go with them: a box only taken off the tray may still get a paint.
            while (tray.Controls.Count > 0)
                tray.Controls[0].Dispose();
            hotSpots.Clear();
            board.Image = null;
            foreach (Image image in images.Values)
                if (image != null)
                    image.Dispose();
            images.Clear();
            picked = null;
            changed = false;
        }

        public void ShowAnswer(ref string pstrImagePath, ref string pstrBackgroundImagePath, ref string pstrImagePaths, ref string pstrAnswerData, ref bool pblnAnswerMode, ref string pstrFolderPath, ref bool pblnEnabledState)
        {
            Init(ref pstrImagePath, ref pstrBackgroundImagePath, ref pstrImagePaths, ref pstrAnswerData, ref pblnAnswerMode, ref pstrFolderPath);
            EnabledState = pblnEnabledState;
        }

        public string CompileAnswer()
        {
            XElement answer = new XElement("answer");
            foreach (HotSpot hotSpot in hotSpots)
                answer.Add(new XElement("hotspot", new XAttribute("left", hotSpot.Fields[0]), new XAttribute("top", hotSpot.Fields[1]),
                    new XAttribute("width", hotSpot.Fields[2]), new XAttribute("height", hotSpot.Fields[3]), new XAttribute("image", hotSpot.Fields[4])));
            return answer.ToString(SaveOptions.DisableFormatting);
        }

        public string Changed()
        {
            return changed ? "1" : "0";
        }

        private void TrayItem_MouseDown(object sender, MouseEventArgs e)
        {
            if (!EnabledState)
                return;
            Select();
            if (picked != null)
                picked.BackColor = tray.BackColor;
            picked = (PictureBox)sender;
            picked.BackColor = SystemColors.Highlight;
        }

        private void Board_MouseDown(object sender, MouseEventArgs e)
        {
            if (!EnabledState)
                return;
            Select();
            HotSpot hotSpot = hotSpots.Find(h => h.Bounds.Contains(e.Location));
            if (hotSpot == null)
                return;
            hotSpot.Fields[4] = picked == null ? "" : (string)picked.Tag;
            if (picked != null)
                picked.BackColor = tray.BackColor;
            picked = null;
            changed = true;
            board.Invalidate();
        }

        private void Board_Paint(object sender, PaintEventArgs e)
        {
            using (Pen pen = new Pen(Color.Blue) { DashStyle = DashStyle.Dash })
                foreach (HotSpot hotSpot in hotSpots)
                {
                    Image image = hotSpot.Fields[4] == "" ? null : Picture(imageFolder, hotSpot.Fields[4]);
                    if (image != null)
                        e.Graphics.DrawImage(image, hotSpot.Bounds);
                    else if (hotSpot.Fields[4] != "")
                        e.Graphics.DrawString(hotSpot.Fields[4], Font, Brushes.Black, hotSpot.Bounds);
                    e.Graphics.DrawRectangle(pen, hotSpot.Bounds);
                }
        }

        // Loads a picture of the graphics folder once. The form passes Windows paths, and GDI+ here
        // takes only "/".
        private Image Picture(string folder, string name)
        {
            Image image;
            if (!images.TryGetValue(name, out image))
            {
                string file = (folder + "\\" + name.TrimStart('\\', '/')).Replace('\\', '/');
                image = File.Exists(file) ? Image.FromFile(file) : null;
                images[name] = image;
            }
            return image;
        }

        private static int Number(string text)
        {
            return (int)double.Parse(text, CultureInfo.InvariantCulture);
        }
    }
}
