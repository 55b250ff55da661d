/*
 * Hosts a COM control identified by a fixed CLSID and exposes its enabled state and its methods as
 * managed members. AttachInterfaces casts the hosted object to the control's interface and stores
 * it in ocx. Every property and method forwards to ocx and throws InvalidActiveXStateException
 * while ocx is null. CreateSink connects an event multicaster to the control's event interface and
 * keeps the connection cookie, which DetachSink later uses to disconnect.
 */
namespace AxMsCreateATree {
    using System;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    using System.ComponentModel;
    
    
    /// <summary>
    ///A wrapper for AxMsCreateATree.AxMsCreateATreeControl.
    ///</summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{bfe5eb72-361c-49dd-851d-15a2b12c6759}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxMsCreateATreeControl : AxHostStandIn.ActiveXHost
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds, and each member checks it before forwarding.
        /// </summary>
        private MsCreateATree._MsCreateATreeControl ocx;
        private AxMsCreateATreeControlEventMulticaster eventMulticaster;
        /// <summary>
        /// Set only by CreateSink, and DetachSink disconnects through it.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// The CLSID handed to the base matches the one in the class attribute.
        /// </summary>
        public AxMsCreateATreeControl() : 
                base("bfe5eb72-361c-49dd-851d-15a2b12c6759") {
        }
        
        /// <summary>
        /// Hidden from designer serialization, so designer code never stores this value, and get
        /// and set go straight to the control.
        /// </summary>
        [DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
        [DispId(1745027114)]
        public virtual bool EnabledState {
            get {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnabledState", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnabledState;
            }
            set {
                if ((this.ocx == null)) {
                    throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("EnabledState", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EnabledState = value;
            }
        }
        
        /// <summary>
        /// The four strings are passed by reference, so the control may replace them and the caller
        /// sees the new values.
        /// </summary>
        public virtual void Init(ref string pstrListHeader, ref string pstrList, ref string pstrTreeHeader, ref string pstrTreeNodeData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Init", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Init(ref pstrListHeader, ref pstrList, ref pstrTreeHeader, ref pstrTreeNodeData);
        }
        
        public virtual void ResetThisCtrl() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ResetThisCtrl", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ResetThisCtrl();
        }
        
        public virtual void ShowAnswer(ref string pstrListHeader, ref string pstrList, ref string pstrTreeHeader, ref string pstrTreeNodeData, ref string pstrAnswerData) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            // The sixth slot supplies false as the enabled-state argument of the six-parameter
            // ShowAnswer, which this overload does not expose to its caller.
            object[] paramsArray = new System.Object[6];
            paramsArray[0] = pstrListHeader;
            paramsArray[1] = pstrList;
            paramsArray[2] = pstrTreeHeader;
            paramsArray[3] = pstrTreeNodeData;
            paramsArray[4] = pstrAnswerData;
            paramsArray[5] = false;
            // This is the same array, not a copy. Reflection writes by-ref results back into the
            // argument array's elements, so reading from this alias after Invoke returns the
            // control's updated strings.
            object[] _temp_paramsArray = paramsArray;
            Type targetType = typeof(MsCreateATree._MsCreateATreeControl);
            System.Reflection.MethodInfo invokeMethod = targetType.GetMethod("ShowAnswer");
            // Whatever the control writes into slot 5, the enabled-state value, is never read back
            // or returned.
            invokeMethod.Invoke(this.ocx, paramsArray);
            pstrListHeader = ((string)(_temp_paramsArray[0]));
            pstrList = ((string)(_temp_paramsArray[1]));
            pstrTreeHeader = ((string)(_temp_paramsArray[2]));
            pstrTreeNodeData = ((string)(_temp_paramsArray[3]));
            pstrAnswerData = ((string)(_temp_paramsArray[4]));
        }
        
        /// <summary>
        /// Passes the enabled-state flag directly, so the caller receives any value the control
        /// writes back into it.
        /// </summary>
        public virtual void ShowAnswer(ref string pstrListHeader, ref string pstrList, ref string pstrTreeHeader, ref string pstrTreeNodeData, ref string pstrAnswerData, ref bool pblnEnabledState) {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ShowAnswer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ShowAnswer(ref pstrListHeader, ref pstrList, ref pstrTreeHeader, ref pstrTreeNodeData, ref pstrAnswerData, ref pblnEnabledState);
        }
        
        public virtual string CompileAnswer() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("CompileAnswer", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }

            string result = this.ocx.CompileAnswer();
            return result;
        }
        
        public virtual string Changed() {
            if ((this.ocx == null)) {
                throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Changed", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
            }

            string result = this.ocx.Changed();
            return result;
        }
        
        /// <summary>
        /// Any failure here is swallowed, which leaves cookie null and means no events are
        /// delivered. The connection uses ocx, so it relies on AttachInterfaces having already set
        /// that field.
        /// </summary>
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxMsCreateATreeControlEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(MsCreateATree.__MsCreateATreeControl));
            }
            catch (System.Exception ) {
            }
        }
        
        protected override void DetachSink() {
            try {
                // If CreateSink failed, cookie is null, and the resulting exception is ignored
                // like any other.
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        protected override void AttachInterfaces() {
            try {
                // If the hosted object does not implement the interface, the cast fails silently
                // and ocx stays null. Every member then throws InvalidActiveXStateException.
                this.ocx = ((MsCreateATree._MsCreateATreeControl)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
    }
}
