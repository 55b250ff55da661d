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

        protected static Color GetColorFromOleColor(uint color)
        {
            return ColorTranslator.FromOle((int)color);
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return (uint)ColorTranslator.ToOle(color);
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
    }
}
