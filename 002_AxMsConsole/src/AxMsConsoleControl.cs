/*
 * Wraps a COM ActiveX control, identified by the CLSID in the attribute, as a Windows Forms
 * control. AttachInterfaces stores the control's interface in ocx, and every public member
 * forwards to it unchanged. Each member first throws InvalidActiveXStateException while ocx is
 * null. CreateSink links COM events to a multicaster through a connection point. DetachSink breaks
 * that link.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing.Design;

namespace AxMsConsole {
    [AxHost.Clsid("{f1a551e5-f75f-4510-92f5-ee17af86537f}")]
    [DesignTimeVisible(true)]
    public class AxMsConsoleControl : AxHostStandIn.ActiveXHost {

        /// <summary>
        /// Stays null until AttachInterfaces obtains the interface.
        /// </summary>
        private MsConsole._MsConsoleControl  ocx;
        /// <summary>
        /// Receives the control's COM events; built in CreateSink with a reference to this wrapper.
        /// </summary>
        private AxMsConsoleControlEventMulticaster eventMulticaster;
        /// <summary>
        /// The active connection point link, which DetachSink disconnects.
        /// </summary>
        private AxHost.ConnectionPointCookie cookie;

        /// <summary>
        /// Passes the same GUID as the Clsid attribute, written without braces.
        /// </summary>
        public AxMsConsoleControl() : base("f1a551e5-f75f-4510-92f5-ee17af86537f") {
        }

        /// <summary>
        /// Hidden keeps the designer from serializing this property, since reading it needs a live
        /// control.
        /// </summary>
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

        /// <summary>
        /// Returns the control's string unchanged.
        /// </summary>
        public virtual string Changed()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Changed", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string _ret = ocx.Changed();
            return _ret;
        }

        /// <summary>
        /// Init and ShowAnswer take the same three arguments and pass them through as given.
        /// </summary>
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

        public virtual void BuildForm(bool pblnIsAnswer)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("BuildForm", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.BuildForm(pblnIsAnswer);
        }

        public virtual void LoadXMLQuestionData(string pstrXml)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("LoadXMLQuestionData", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            ocx.LoadXMLQuestionData(pstrXml);
        }

        public virtual string CompileAnswer()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("CompileAnswer", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            string _ret = ocx.CompileAnswer();
            return _ret;
        }

        /// <summary>
        /// Uses ocx, so it relies on AttachInterfaces having already set it. Any failure is
        /// swallowed, leaving the control without events.
        /// </summary>
        protected override void CreateSink() {
            try {
                eventMulticaster = new AxMsConsoleControlEventMulticaster(this);
                cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(MsConsole.__MsConsoleControl));
            }
            catch (Exception ) {
            }
        }

        /// <summary>
        /// Any exception is swallowed, including a null cookie when CreateSink never completed.
        /// </summary>
        protected override void DetachSink() {
            try {
                cookie.Disconnect();
            }
            catch (Exception ) {
            }
        }

        /// <summary>
        /// If GetOcx fails or the cast fails, ocx stays null and each later member call throws
        /// InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces() {
            try {
                ocx = (MsConsole._MsConsoleControl) GetOcx();
            }
            catch (Exception ) {
            }
        }
    }
}
