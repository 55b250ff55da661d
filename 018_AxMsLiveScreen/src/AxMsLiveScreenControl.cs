using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.ComponentModel;

namespace AxMsLiveScreen {
    [AxHost.Clsid("{a179dbee-2dd5-430e-a8d0-e42e04263c08}")]
    [DesignTimeVisible(true)]
    public class AxMsLiveScreenControl : AxHostStandIn.ActiveXHost {

        /// <summary>
        /// Set only by AttachInterfaces; null until the control has been created and attached.
        /// </summary>
        private MsLiveScreen._MsLiveScreenControl ocx;
        private AxMsLiveScreenControlEventMulticaster eventMulticaster;
        private AxHost.ConnectionPointCookie cookie;

        public AxMsLiveScreenControl() : base("a179dbee-2dd5-430e-a8d0-e42e04263c08") {
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027072)]
        public virtual bool EnabledState
        {
            get {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("EnabledState", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return ocx.EnabledState;
            }
            set {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("EnabledState", AxHost.ActiveXInvokeKind.PropertySet);
                }
                ocx.EnabledState = value;
            }
        }

        public virtual void Init(string pstrXml, bool pblnIsAnswer, string pstrGraphics)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Init", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.Init(pstrXml, pblnIsAnswer, pstrGraphics);
        }

        public virtual void ResetThisCtrl()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ResetThisCtrl", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ResetThisCtrl();
        }

        public virtual void ShowAnswer(string pstrXml, bool pblnIsAnswer, string pstrGraphics)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ShowAnswer", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.ShowAnswer(pstrXml, pblnIsAnswer, pstrGraphics);
        }

        public virtual string CompileAnswer()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CompileAnswer", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            return ocx.CompileAnswer();
        }

        protected override void CreateSink() {
            try {
                eventMulticaster = new AxMsLiveScreenControlEventMulticaster(this);
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(MsLiveScreen.__MsLiveScreenControl));
            }
            catch (Exception ) {
            }
        }

        protected override void DetachSink() {
            try {
                cookie.Disconnect();
            }
            catch (Exception ) {
            }
        }

        protected override void AttachInterfaces() {
            try {
                ocx = (MsLiveScreen._MsLiveScreenControl) GetOcx();
            }
            catch (Exception ) {
            }
        }
    }
}
