using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxLormeBex
{
    /// <summary>
    /// Wraps the hot spot control with this class ID. The same ID, without braces, is passed to the
    /// base constructor.
    /// </summary>
    [System.Windows.Forms.AxHost.Clsid("{fc75fb2e-8e69-4cf5-ab6f-a56fbfd956e9}")]
    [DesignTimeVisible(true)]
    public class AxLormeBexControl : AxHostStandIn.ActiveXHost
    {
      private LormeBex._LormeBexControl ocx = null;

      private AxLormeBexControlEventMulticaster eventMulticaster;

      private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

      public AxLormeBexControl() : base("fc75fb2e-8e69-4cf5-ab6f-a56fbfd956e9")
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

        public virtual void Init(ref System.String pstrImagePath, ref System.String pstrFileName, ref System.String pstrFolderPath, ref bool pblnMultipleHotspot, ref short piLeftOffset, ref short piTopOffset)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Init",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.Init(ref pstrImagePath, ref pstrFileName, ref pstrFolderPath, ref pblnMultipleHotspot, ref piLeftOffset, ref piTopOffset);
        }

        public virtual void ShowUserAnswer(ref short piX, ref short piY)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowUserAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowUserAnswer(ref piX, ref piY);
        }

        public virtual void ShowUserAnswerForMultiHotspot(ref System.String pstrAnswer, ref bool pblnEnabledState)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowUserAnswerForMultiHotspot",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowUserAnswerForMultiHotspot(ref pstrAnswer, ref pblnEnabledState);
        }

        public virtual void ShowAnswer(ref System.String pstrImagePath, ref System.String pstrFileName, ref short piX, ref short piY, ref short piWidth, ref short piHeight, ref System.String pstrFolderPath, ref short piLeftOffset, ref short piTopOffset)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowAnswer(ref pstrImagePath, ref pstrFileName, ref piX, ref piY, ref piWidth, ref piHeight, ref pstrFolderPath, ref piLeftOffset, ref piTopOffset);
        }

        public virtual void ShowAnswerForMultiHotspot(ref System.String pstrImagePath, ref System.String pstrFileName, ref System.String pstrAnswer, ref System.String pstrFolderPath, ref short piLeftOffset, ref short piTopOffset)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswerForMultiHotspot",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowAnswerForMultiHotspot(ref pstrImagePath, ref pstrFileName, ref pstrAnswer, ref pstrFolderPath, ref piLeftOffset, ref piTopOffset);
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

        public virtual System.String Changed()
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Changed",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          System.String _ret_val = ocx.Changed();
          return _ret_val;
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

        protected override void CreateSink()
        {
          try
          {
            eventMulticaster = new AxLormeBexControlEventMulticaster(this);
            cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(LormeBex.__LormeBexControl));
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
            ocx = ((LormeBex._LormeBexControl)(GetOcx()));
          }
          catch (System.Exception)
          {
          }
        }

      #pragma warning restore 1591
    }
}
