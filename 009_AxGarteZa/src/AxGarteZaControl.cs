using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Reflection;
using ConnectionPointCookie = System.Windows.Forms.AxHost.ConnectionPointCookie;

namespace AxGarteZa
{
    /// <summary>
    /// AxGarteZaControl provides an alternate realization 
    /// of the control GarteZaControl
    /// </summary>
    [AxHost.ClsidAttribute("{C91CDE6D-3DFB-4CA2-B570-5AC5C49D05C4}")]
    [DesignTimeVisible(true)]
    public class AxGarteZaControl : AxHostStandIn.ActiveXHost
    {
        // Fields
        private GarteZa.GarteZaControl___v0 ocx;
        /// <summary>
        /// Kept alive so the connection point keeps a reference to the object that receives events.
        /// </summary>
        private AxGarteZaControlEventMulticaster eventMulticaster;
        /// <summary>
        /// Needed by DetachSink to disconnect the event connection point.
        /// </summary>
        private ConnectionPointCookie cookie;

        // Methods
        public AxGarteZaControl()
            : base("C91CDE6D-3DFB-4CA2-B570-5AC5C49D05C4")
        {
        }

        /// <summary>
        ///Recupera o altera a altura da caixa de texto RTF.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x68030004)]
        public virtual int ActualRichTextboxHeight
        {
            get
            {
                // Every member checks ocx first because it stays null until AttachInterfaces has
                // bound the COM object.
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualRichTextboxHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ActualRichTextboxHeight;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualRichTextboxHeight", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ActualRichTextboxHeight = value;
            }
        }

        /// <summary>
        ///Recupera ou altera a largura da caixa de texto RTF.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x68030003)]
        public virtual int ActualRichTextboxWidth
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualRichTextboxWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ActualRichTextboxWidth;
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualRichTextboxWidth", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ActualRichTextboxWidth = value;
            }
        }

        /// <summary>
        ///Recupera a altura de exibição GarteZaControl.
        /// </summary>
        [DispId(0x68030002), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ActualUserControlHeight
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualUserControlHeight", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ActualUserControlHeight;
            }
        }

        /// <summary>
        ///Recupera a largura de exibição de GarteZaControl.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x68030001)]
        public virtual int ActualUserControlWidth
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualUserControlWidth", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ActualUserControlWidth;
            }
        }

        /// <summary>
        ///Retorna ou define a cor de fundo da caixa de texto RTF.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x68030000), ComAliasName("System.UInt32")]
        public virtual Color ActualBackcolor
        {
            get
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualBackcolor", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                // The control stores an OLE colour as an unsigned integer, so it is converted to a
                // Color here and converted back in the setter.
                return GetColorFromOleColor(this.ocx.ActualBackcolor);
            }
            set
            {
                if (this.ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ActualBackcolor", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The cast to uint matches the interface's System.UInt32 alias for this colour
                // value.
                this.ocx.ActualBackcolor = (uint)GetOleColorFromColor(value);
            }
        }
        public virtual void Fill(string pstrText)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Fill", AxHost.ActiveXInvokeKind.MethodInvoke);
            }

            // Define os parâmetros da chamada do método Fill()
            var parameters = new object[] { pstrText, 0, 0 };

            // Invoca o método Fill() com os parâmetros
            Type type = typeof(GarteZa.GarteZaControl___v0);

            // Reflection resolves the COM interface's Fill by name, so the call breaks at run time
            // if the interface ever gains a second Fill overload, which makes GetMethod ambiguous.
            MethodInfo method = type.GetMethod("Fill");

            // The two zero entries stand in for the interface's by-ref size arguments; any values
            // the control writes back stay in the array and are discarded.
            method.Invoke(ocx, parameters);
        }

        /// <summary>
        /// Unlike the one-argument overload, this one lets the caller read back whatever width and
        /// height the control writes to the by-ref arguments.
        /// </summary>
        public virtual void Fill(string pstrText, ref int plngInitialWidthSizeOfControl, ref int plngInitialHeightSizeOfControl)
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Fill", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Fill(pstrText, ref plngInitialWidthSizeOfControl, ref plngInitialHeightSizeOfControl);
        }

        /// <summary>
        ///Método responsável por remover todas as barras de rolagem do controle RTF.
        /// </summary>
        public virtual void RemoveScrollbars()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RemoveScrollbars", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.RemoveScrollbars();
        }

        /// <summary>
        /// Exposed as a method, not a property, and it reads the control's AccessKey through the
        /// same null guard as the other members.
        /// </summary>
        public virtual string get_AccessKey()
        {
            if (this.ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("get_AccessKey", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string accessKey = this.ocx.get_AccessKey();
            return accessKey;
        }

        /// <summary>
        /// Creates a sink off of the Com object (optional)
        /// </summary>
        protected override void CreateSink()
        {
            // Errors are swallowed, so a failed connection leaves the cookie null and events
            // silently never arrive.
            try
            {
                // Create a new instance of the event mutlicaster
                this.eventMulticaster = new AxGarteZaControlEventMulticaster(this);

                // create a Connection point between the Com object and the event multicaster
                this.cookie = new AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(GarteZa.__GarteZaControl));
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Detaches the sink (optional)
        /// </summary>
        protected override void DetachSink()
        {
            // If CreateSink failed, the cookie is null; the resulting exception is caught here,
            // which keeps teardown from failing.
            try
            {
                // disconnect the Connection point
                this.cookie.Disconnect();
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Called when the Com object is instantiated.  Allows your controlto bind to the 
        /// interface that holds all of the public properties, methods, and events.
        /// </summary>
        protected override void AttachInterfaces()
        {
            // A failed cast is swallowed and leaves ocx null, so every member then throws
            // InvalidActiveXStateException instead of failing here.
            try
            {
                // Cast the ocx (Com object) with the control's interface type information
                this.ocx = (GarteZa.GarteZaControl___v0)this.GetOcx();
            }
            catch (Exception) { }
        }
    }
}
