using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxMsReOrderList
{
    /// <summary>
    /// Wraps the ActiveX control with this class ID. The same ID, without braces, is passed to the
    /// base constructor.
    /// </summary>
    [System.Windows.Forms.AxHost.Clsid("{7d86d856-b226-4ac9-bfec-9206f1cdfc7e}")]
    [DesignTimeVisible(true)]
    public class AxMsReOrderListControl : AxHostStandIn.ActiveXHost
    {
      private MsReOrderList._MsReOrderListControl ocx = null;

      private AxMsReOrderListControlEventMulticaster eventMulticaster;

      private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

      public AxMsReOrderListControl() : base("7d86d856-b226-4ac9-bfec-9206f1cdfc7e")
      {
      }

      #pragma warning disable 1591

      [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027072)]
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
        
        public virtual void Init(ref System.String pstrListLabel, ref System.String pstrListItems)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Init",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.Init(ref pstrListLabel, ref pstrListItems);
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
        
        public virtual void ShowAnswer(ref System.String pstrListLabel, ref System.String pstrListItems, ref System.String pstrListAnswer)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          // The three-argument overload passes true for the enabled-state argument and invokes
          // ShowAnswer by reflection on the object array, so the control's writes to its by-ref
          // string arguments land in the array; the lines below copy them back to the caller.
          object[] showAnswerArgs = {pstrListLabel, pstrListItems, pstrListAnswer, true};
          System.Type controlType = typeof(MsReOrderList._MsReOrderListControl);
          System.Reflection.MethodInfo showAnswerMethod = controlType.GetMethod("ShowAnswer");
          showAnswerMethod.Invoke(ocx, showAnswerArgs);
          pstrListLabel = ((System.String)(showAnswerArgs[0]));
          pstrListItems = ((System.String)(showAnswerArgs[1]));
          pstrListAnswer = ((System.String)(showAnswerArgs[2]));
        }
        
        public virtual void ShowAnswer(ref System.String pstrListLabel, ref System.String pstrListItems, ref System.String pstrListAnswer, ref bool pblnEnabledState)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowAnswer(ref pstrListLabel, ref pstrListItems, ref pstrListAnswer, ref pblnEnabledState);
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
        
        /// <summary>
        /// Connects the control's event interface to this wrapper through a connection point. Any
        /// failure is swallowed, so the control still works but raises no events.
        /// </summary>
        protected override void CreateSink()
        {
          try
          {
            eventMulticaster = new AxMsReOrderListControlEventMulticaster(this);
            cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(MsReOrderList.__MsReOrderListControl));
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
            // If the cast or GetOcx fails, ocx stays null, so every member throws
            // InvalidActiveXStateException instead of failing here.
            ocx = ((MsReOrderList._MsReOrderListControl)(GetOcx()));
          }
          catch (System.Exception)
          {
          }
        }

      #pragma warning restore 1591
    }
}
