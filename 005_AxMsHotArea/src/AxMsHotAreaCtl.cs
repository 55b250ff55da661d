using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxMsHotArea
{
    /// <summary>
    /// Wraps the hot area control with this class ID. The same ID, without braces, is passed to the
    /// base constructor.
    /// </summary>
    [System.Windows.Forms.AxHost.Clsid("{a996d39e-4b44-477e-8b77-5291867198a6}")]
    [DesignTimeVisible(true)]
    public class AxMsHotAreaCtl : AxHostStandIn.ActiveXHost
    {
      private MsHotArea._MsHotAreaCtl ocx = null;

      private AxMsHotAreaCtlEventMulticaster eventMulticaster;

      private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

      public AxMsHotAreaCtl() : base("a996d39e-4b44-477e-8b77-5291867198a6")
      {
      }

      #pragma warning disable 1591

      [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool EnabledState
        {
          get
          {
            if (ocx == null)
            {
              throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnabledState",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
            }
            return ocx.EnabledState;
          }
          set
          {
            if (ocx == null)
            {
              throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnabledState",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
            }
            ocx.EnabledState = value;
          }
        }

        public virtual void Init(ref System.String pstrGraphicsPath, ref System.String pstrImagePath, ref System.String pstrTargets)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Init",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.Init(ref pstrGraphicsPath, ref pstrImagePath, ref pstrTargets);
        }

        public virtual void ResetThisCtrl()
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ResetThisCtrl",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ResetThisCtrl();
        }

        public virtual void ShowAnswer(ref System.String pstrGraphicsPath, ref System.String pstrImagePath, ref System.String pstrTargets, ref System.String pstrAnswer)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowAnswer(ref pstrGraphicsPath, ref pstrImagePath, ref pstrTargets, ref pstrAnswer);
        }

        public virtual System.String CompileAnswer()
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompileAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          System.String _ret_val = ocx.CompileAnswer();
          return _ret_val;
        }

        protected override void CreateSink()
        {
          try
          {
            eventMulticaster = new AxMsHotAreaCtlEventMulticaster(this);
            cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(MsHotArea.__MsHotAreaCtl));
          }
          catch (System.Exception)
          {
          }
        }

        protected override void DetachSink()
        {
          try
          {
            cookie.Disconnect();
          }
          catch (System.Exception)
          {
          }
        }

        protected override void AttachInterfaces()
        {
          try
          {
            ocx = ((MsHotArea._MsHotAreaCtl)(GetOcx()));
          }
          catch (System.Exception)
          {
          }
        }

      #pragma warning restore 1591
    }
}
