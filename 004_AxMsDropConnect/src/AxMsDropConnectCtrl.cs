using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxMsDropConnect
{
    /// <summary>
    /// Wraps the ActiveX control with this class ID. The same ID, without braces, is passed to the
    /// base constructor.
    /// </summary>
    [System.Windows.Forms.AxHost.Clsid("{5dfe7de1-4863-4975-86cd-d7e8cfd7b0e9}")]
    [DesignTimeVisible(true)]
    public class AxMsDropConnectCtrl : AxHostStandIn.ActiveXHost
    {
      private MsDropConnect._MsDropConnectCtrl ocx = null;

      private AxMsDropConnectCtrlEventMulticaster eventMulticaster;

      private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;

      public AxMsDropConnectCtrl() : base("5dfe7de1-4863-4975-86cd-d7e8cfd7b0e9")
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
        
        public virtual void Init(ref System.String pstrObjects, ref System.String pstrRelationDescription, ref System.String pstrRelations)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Init",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.Init(ref pstrObjects, ref pstrRelationDescription, ref pstrRelations);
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
        
        public virtual void ShowAnswer(ref System.String pstrObjects, ref System.String pstrRelationDescription, ref System.String pstrRelations, ref System.String pstrAnswerData)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          // The four-argument overload passes true for the enabled-state argument and invokes
          // ShowAnswer by reflection on the object array, so the control's writes to its by-ref
          // string arguments land in the array; the lines below copy them back to the caller.
          object[] showAnswerArgs = {pstrObjects, pstrRelationDescription, pstrRelations, pstrAnswerData, true};
          System.Type controlType = typeof(MsDropConnect._MsDropConnectCtrl);
          System.Reflection.MethodInfo showAnswerMethod = controlType.GetMethod("ShowAnswer");
          showAnswerMethod.Invoke(ocx, showAnswerArgs);
          pstrObjects = ((System.String)(showAnswerArgs[0]));
          pstrRelationDescription = ((System.String)(showAnswerArgs[1]));
          pstrRelations = ((System.String)(showAnswerArgs[2]));
          pstrAnswerData = ((System.String)(showAnswerArgs[3]));
        }
        
        public virtual void ShowAnswer(ref System.String pstrObjects, ref System.String pstrRelationDescription, ref System.String pstrRelations, ref System.String pstrAnswerData, ref bool pblnEnabledState)
        {
          if (ocx == null)
          {
            throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer",
                                                       System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
          }
          ocx.ShowAnswer(ref pstrObjects, ref pstrRelationDescription, ref pstrRelations, ref pstrAnswerData, ref pblnEnabledState);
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
            eventMulticaster = new AxMsDropConnectCtrlEventMulticaster(this);
            cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(MsDropConnect.__MsDropConnectCtrl));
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
            ocx = ((MsDropConnect._MsDropConnectCtrl)(GetOcx()));
          }
          catch (System.Exception)
          {
          }
        }

      #pragma warning restore 1591
    }
}
