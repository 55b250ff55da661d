/*
 * Wraps a COM list control as a Windows Forms host control, exposing the control's interface
 * members as .NET members. Every property and method first checks the interface pointer `ocx`. If
 * it is null, the member throws `InvalidActiveXStateException`, naming the member and the kind of
 * access. Otherwise it forwards to `ocx`. The overrides at the end fill `ocx` through `GetOcx` and
 * connect or disconnect the control's event interface, and they swallow any exception from these
 * steps.
 */
using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxMsBuildList
{
    [System.Windows.Forms.AxHost.Clsid("{7931c434-f4ba-4772-933c-995e4ea688cb}")]
    [DesignTimeVisible(true)]
    public class AxMsBuildControl : AxHostStandIn.ActiveXHost
    {
      /// <summary>
      /// Set only in `AttachInterfaces`. It stays null until that succeeds, and while null every
      /// member below throws instead of calling the control.
      /// </summary>
      private MsBuildList._MsBuildControl ocx = null;

      private AxMsBuildControlEventMulticaster eventMulticaster;

      /// <summary>
      /// Holds the event connection made in `CreateSink`, so that `DetachSink` can disconnect it
      /// later.
      /// </summary>
      private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

      /// <summary>
      /// Passes the same class ID as the `Clsid` attribute, written without braces.
      /// </summary>
      public AxMsBuildControl() : base("7931c434-f4ba-4772-933c-995e4ea688cb")
      {
      }

      #pragma warning disable 1591

      [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [DispId(1745027088)]
        public virtual bool EnabledState
        {
          get
          {
            // The exception reports a property get here and a property set below, so callers can
            // tell which access failed.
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
        
        /// <summary>
        /// The three strings go by reference, so any values the control writes back reach the
        /// caller.
        /// </summary>
        public virtual void Init(ref System.String pstrList2Label, ref System.String pstrList1Label, ref System.String pstrListItems)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Init",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.Init(ref pstrList2Label, ref pstrList1Label, ref pstrListItems);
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
        
        /// <summary>
        /// Overload without an enabled-state argument. It still calls the control's five-argument
        /// `ShowAnswer`, supplying `true` for the fifth value.
        /// </summary>
        public virtual void ShowAnswer(ref System.String pstrList2Label, ref System.String pstrList1Label, ref System.String pstrListItems, ref System.String pstrListAnswer)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          // Reflection is used because `Invoke` writes by-ref results back into this array.
          // Elements 0 to 3 are then copied out to the `ref` parameters, and the fifth value is
          // not read back.
          object[] showAnswerArgs = {pstrList2Label, pstrList1Label, pstrListItems, pstrListAnswer, true};
          System.Type controlType = typeof(MsBuildList._MsBuildControl);
          System.Reflection.MethodInfo showAnswerMethod = controlType.GetMethod("ShowAnswer");
          showAnswerMethod.Invoke(ocx, showAnswerArgs);
          pstrList2Label = ((System.String)(showAnswerArgs[0]));
          pstrList1Label = ((System.String)(showAnswerArgs[1]));
          pstrListItems = ((System.String)(showAnswerArgs[2]));
          pstrListAnswer = ((System.String)(showAnswerArgs[3]));
        }
        
        public virtual void ShowAnswer(ref System.String pstrList2Label, ref System.String pstrList1Label, ref System.String pstrListItems, ref System.String pstrListAnswer, ref bool pblnEnabledState)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowAnswer(ref pstrList2Label, ref pstrList1Label, ref pstrListItems, ref pstrListAnswer, ref pblnEnabledState);
        }
        
        /// <summary>
        /// Returns the control's string as is, with no conversion.
        /// </summary>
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
        
        /// <summary>
        /// The result is passed through as an untyped object.
        /// </summary>
        public virtual object CompileAnswer()
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompileAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          object _ret_val = ocx.CompileAnswer();
          return _ret_val;
        }
        
        protected override void CreateSink()
        {
          try
          {
            // The multicaster receives this host. The cookie then ties it to the control's
            // `__MsBuildControl` event interface. If either step throws, the error is dropped and
            // the control runs without events.
            eventMulticaster = new AxMsBuildControlEventMulticaster(this);
            cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(MsBuildList.__MsBuildControl));
          }
          catch (System.Exception)
          {
          }
        }
        
        protected override void DetachSink()
        {
          try
          {
            // If `CreateSink` failed, `cookie` is null, and the exception raised here is swallowed
            // as well.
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
            // A failing `GetOcx` or a failed cast is swallowed, which leaves `ocx` null, so later
            // member calls throw `InvalidActiveXStateException`.
            ocx = ((MsBuildList._MsBuildControl)(GetOcx()));
          }
          catch (System.Exception)
          {
          }
        }

      #pragma warning restore 1591
    }
}
