namespace AxvsOcx6Lib {

    /// <summary>
    /// The host for the text scanning control, whose events AxvsAwkEventMulticaster raises here.
    /// </summary>
    [System.Windows.Forms.AxHost.ClsidAttribute("{3b008053-905a-11d1-b4ae-444553540000}")]
    public class AxvsAwk : AxHostStandIn.ActiveXHost {
        
        private vsOcx6Lib.IvsAwk ocx;
        
        private AxvsAwkEventMulticaster eventMulticaster;
        
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        public AxvsAwk() : 
                base("3b008053-905a-11d1-b4ae-444553540000") {
        }
        
        public event System.EventHandler Begin;
        
        public event System.EventHandler Scan;
        
        public event System.EventHandler End;
        
        public event System.EventHandler ErrorEvent;
        
        public event _vsAwkEvents_VariableEventHandler Variable;
        
        protected override void CreateSink() {
            try {
                this.eventMulticaster = new AxvsAwkEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(vsOcx6Lib._vsAwkEvents));
            }
            catch (System.Exception ) {
            }
        }
        
        protected override void DetachSink() {
            try {
                this.cookie.Disconnect();
            }
            catch (System.Exception ) {
            }
        }
        
        protected override void AttachInterfaces() {
            try {
                this.ocx = ((vsOcx6Lib.IvsAwk)(this.GetOcx()));
            }
            catch (System.Exception ) {
            }
        }
        
        internal void RaiseOnBegin(object sender, System.EventArgs e) {
            if ((this.Begin != null)) {
                this.Begin(sender, e);
            }
        }
        
        internal void RaiseOnScan(object sender, System.EventArgs e) {
            if ((this.Scan != null)) {
                this.Scan(sender, e);
            }
        }
        
        internal void RaiseOnEnd(object sender, System.EventArgs e) {
            if ((this.End != null)) {
                this.End(sender, e);
            }
        }
        
        internal void RaiseOnErrorEvent(object sender, System.EventArgs e) {
            if ((this.ErrorEvent != null)) {
                this.ErrorEvent(sender, e);
            }
        }
        
        internal void RaiseOnVariable(object sender, _vsAwkEvents_VariableEvent e) {
            if ((this.Variable != null)) {
                this.Variable(sender, e);
            }
        }
    }
    
    public delegate void _vsAwkEvents_VariableEventHandler(object sender, _vsAwkEvents_VariableEvent e);
    
    public class _vsAwkEvents_VariableEvent {
        public string variable;
        public double value;
        public short accept;
        public _vsAwkEvents_VariableEvent(string variable, double value, short accept) {
            this.variable = variable;
            this.value = value;
            this.accept = accept;
        }
    }
}
