/*
 * Wraps a COM control, identified by the class ID in its attribute, as a Windows Forms component
 * so forms can call it and receive its events. AttachInterfaces casts the hosted object to the
 * control's interface and stores it in ocx; every property and method checks that field and
 * forwards to it. CreateSink connects an event multicaster to the control's event interface, and
 * DetachSink disconnects it through the saved cookie. Failures in these three hooks are caught and
 * written to debug output instead of being rethrown.
 */
namespace AxMsSelectPlace {
    using System;
    using System.ComponentModel;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using ClsidAttribute = System.Windows.Forms.AxHost.ClsidAttribute;
    using ConnectionPointCookie = System.Windows.Forms.AxHost.ConnectionPointCookie;
    using InvalidActiveXStateException = System.Windows.Forms.AxHost.InvalidActiveXStateException;
    using ActiveXInvokeKind = System.Windows.Forms.AxHost.ActiveXInvokeKind;
    
    
    [ClsidAttribute("{44bb1b70-992e-4c23-b449-fa8e487242bb}")]
    [DesignTimeVisibleAttribute(true)]
    public class AxMsSelectPlaceControl : AxHostStandIn.ActiveXHost {
        
        /// <summary>
        /// Stays null until AttachInterfaces succeeds; if GetOcx fails or returns another type, the
        /// error is only logged and each member below throws InvalidActiveXStateException.
        /// </summary>
        private MsSelectPlace._MsSelectPlaceControl ocx;
        
        /// <summary>
        /// Forwards events from the COM connection point to this wrapper.
        /// </summary>
        private AxMsSelectPlaceControlEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Keeps the connection so DetachSink can undo it; it is null if CreateSink failed, and the
        /// resulting exception is caught there.
        /// </summary>
        private ConnectionPointCookie cookie;
        
        public AxMsSelectPlaceControl() : 
                base("44bb1b70-992e-4c23-b449-fa8e487242bb") {
        }
        
        [DispId(1745027117)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool EnabledState {
            get {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EnabledState", ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.EnabledState;
            }
            set {
                if ((this.ocx == null)) {
                    throw new InvalidActiveXStateException("EnabledState", ActiveXInvokeKind.PropertySet);
                }
                this.ocx.EnabledState = value;
            }
        }
        
        /// <summary>
        /// Each argument is passed by reference, so any value the control writes back reaches the
        /// caller.
        /// </summary>
        public virtual void Init(ref string pstrImagePath, ref string pstrBackgroundImagePath, ref string pstrImagePaths, ref string pstrAnswerData, ref bool pblnAnswerMode, ref string pstrFolderPath) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Init", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.Init(ref pstrImagePath, ref pstrBackgroundImagePath, ref pstrImagePaths, ref pstrAnswerData, ref pblnAnswerMode, ref pstrFolderPath);
        }
        
        public virtual void ResetThisCtrl() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ResetThisCtrl", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ResetThisCtrl();
        }
        
        /// <summary>
        /// Calls the seven-argument ShowAnswer through reflection with the enabled flag fixed to
        /// true.
        /// </summary>
        public virtual void ShowAnswer(ref string pstrImagePath, ref string pstrBackgroundImagePath, ref string pstrImagePaths, ref string pstrAnswerData, ref bool pblnAnswerMode, ref string pstrFolderPath) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ShowAnswer", ActiveXInvokeKind.MethodInvoke);
            }
            // MethodInfo.Invoke writes by-reference results back into this array, which is why the
            // values are copied out after the call.
            object[] _args = new object[] {
                    pstrImagePath,
                    pstrBackgroundImagePath,
                    pstrImagePaths,
                    pstrAnswerData,
                    pblnAnswerMode,
                    pstrFolderPath,
                    true};
            Type targetType = typeof(MsSelectPlace._MsSelectPlaceControl);
            MethodInfo targetMethod = targetType.GetMethod("ShowAnswer");
            // An exception thrown inside the control arrives wrapped in TargetInvocationException.
            targetMethod.Invoke(this.ocx, _args);
            // The unboxing casts restore the caller's variables; the trailing enabled flag is not
            // returned.
            pstrImagePath = ((string)(_args[0]));
            pstrBackgroundImagePath = ((string)(_args[1]));
            pstrImagePaths = ((string)(_args[2]));
            pstrAnswerData = ((string)(_args[3]));
            pblnAnswerMode = ((bool)(_args[4]));
            pstrFolderPath = ((string)(_args[5]));
        }
        
        public virtual void ShowAnswer(ref string pstrImagePath, ref string pstrBackgroundImagePath, ref string pstrImagePaths, ref string pstrAnswerData, ref bool pblnAnswerMode, ref string pstrFolderPath, ref bool pblnEnabledState) {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("ShowAnswer", ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.ShowAnswer(ref pstrImagePath, ref pstrBackgroundImagePath, ref pstrImagePaths, ref pstrAnswerData, ref pblnAnswerMode, ref pstrFolderPath, ref pblnEnabledState);
        }
        
        /// <summary>
        /// Returns the string the control builds; the wrapper adds nothing beyond the null check.
        /// </summary>
        public virtual string CompileAnswer() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("CompileAnswer", ActiveXInvokeKind.MethodInvoke);
            }
            string temp_return_value = this.ocx.CompileAnswer();
            return temp_return_value;
        }
        
        public virtual string Changed() {
            if ((this.ocx == null)) {
                throw new InvalidActiveXStateException("Changed", ActiveXInvokeKind.MethodInvoke);
            }
            string temp_return_value = this.ocx.Changed();
            return temp_return_value;
        }
        
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxMsSelectPlaceControlEventMulticaster(this);
                // If ocx is still null or the control lacks the event interface, the constructor
                // throws and events are simply not connected.
                this.cookie = new ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(MsSelectPlace.__MsSelectPlaceControl));
            }
            catch (Exception ex) {
                System.Diagnostics.Debug.WriteLine(ex.ToString());
            }
        }
        
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (Exception ex) {
                System.Diagnostics.Debug.WriteLine(ex.ToString());
            }
        }
        
        protected override void AttachInterfaces() {
            try {
                // A failed cast is swallowed here, so the problem surfaces later as
                // InvalidActiveXStateException.
                this.ocx = ((MsSelectPlace._MsSelectPlaceControl)(this.GetOcx()));
            }
            catch (Exception ex) {
                System.Diagnostics.Debug.WriteLine(ex.ToString());
            }
        }
    }
}
