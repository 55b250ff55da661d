namespace vsOcx6Lib {
    internal sealed partial class _vsAwkEvents_EventProvider : _vsAwkEvents_Event, System.IDisposable {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            System.Guid tempGuid = new System.Guid(new byte[] {0x56,(byte)0x80,(byte)0x00,(byte)0x3B,(byte)0x5A,(byte)0x90,(byte)0xD1,(byte)0x11,(byte)0xB4,(byte)0xAE,(byte)0x44,(byte)0x45,(byte)0x53,(byte)0x54,(byte)0x00,(byte)0x00});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
            this.m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint) tempConnectionPoint;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        // Event Handling
        public void add_Begin(vsOcx6Lib._vsAwkEvents_BeginEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = new vsOcx6Lib._vsAwkEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_BeginDelegate = value;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void remove_Begin(vsOcx6Lib._vsAwkEvents_BeginEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int tempSize = this.m_aEventSinkHelpers.Count;
                    int i = 0;
                    for (
                    ; (i < tempSize); 
                    i = (i + 1)) {
                        vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = ((vsOcx6Lib._vsAwkEvents_SinkHelper) (this.m_aEventSinkHelpers[i]));
                        if (((tempSinkHelper.m_BeginDelegate != null) 
                                    && tempSinkHelper.m_BeginDelegate.Equals(value))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((tempSize == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void add_Scan(vsOcx6Lib._vsAwkEvents_ScanEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = new vsOcx6Lib._vsAwkEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_ScanDelegate = value;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void remove_Scan(vsOcx6Lib._vsAwkEvents_ScanEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int tempSize = this.m_aEventSinkHelpers.Count;
                    int i = 0;
                    for (
                    ; (i < tempSize); 
                    i = (i + 1)) {
                        vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = ((vsOcx6Lib._vsAwkEvents_SinkHelper) (this.m_aEventSinkHelpers[i]));
                        if (((tempSinkHelper.m_ScanDelegate != null) 
                                    && tempSinkHelper.m_ScanDelegate.Equals(value))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((tempSize == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void add_End(vsOcx6Lib._vsAwkEvents_EndEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = new vsOcx6Lib._vsAwkEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_EndDelegate = value;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void remove_End(vsOcx6Lib._vsAwkEvents_EndEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int tempSize = this.m_aEventSinkHelpers.Count;
                    int i = 0;
                    for (
                    ; (i < tempSize); 
                    i = (i + 1)) {
                        vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = ((vsOcx6Lib._vsAwkEvents_SinkHelper) (this.m_aEventSinkHelpers[i]));
                        if (((tempSinkHelper.m_EndDelegate != null) 
                                    && tempSinkHelper.m_EndDelegate.Equals(value))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((tempSize == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void add_Error(vsOcx6Lib._vsAwkEvents_ErrorEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = new vsOcx6Lib._vsAwkEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_ErrorDelegate = value;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void remove_Error(vsOcx6Lib._vsAwkEvents_ErrorEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int tempSize = this.m_aEventSinkHelpers.Count;
                    int i = 0;
                    for (
                    ; (i < tempSize); 
                    i = (i + 1)) {
                        vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = ((vsOcx6Lib._vsAwkEvents_SinkHelper) (this.m_aEventSinkHelpers[i]));
                        if (((tempSinkHelper.m_ErrorDelegate != null) 
                                    && tempSinkHelper.m_ErrorDelegate.Equals(value))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((tempSize == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void add_Variable(vsOcx6Lib._vsAwkEvents_VariableEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((m_ConnectionPoint == null)) {
                    this.Init();
                }
                vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = new vsOcx6Lib._vsAwkEvents_SinkHelper();
                int tempCookie = 0;
                this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                tempSinkHelper.m_dwCookie = tempCookie;
                tempSinkHelper.m_VariableDelegate = value;
                this.m_aEventSinkHelpers.Add(tempSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public void remove_Variable(vsOcx6Lib._vsAwkEvents_VariableEventHandler value) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int tempSize = this.m_aEventSinkHelpers.Count;
                    int i = 0;
                    for (
                    ; (i < tempSize); 
                    i = (i + 1)) {
                        vsOcx6Lib._vsAwkEvents_SinkHelper tempSinkHelper = ((vsOcx6Lib._vsAwkEvents_SinkHelper) (this.m_aEventSinkHelpers[i]));
                        if (((tempSinkHelper.m_VariableDelegate != null) 
                                    && tempSinkHelper.m_VariableDelegate.Equals(value))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                            if ((tempSize == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        public _vsAwkEvents_EventProvider(object ConnectionPointContainer) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) (ConnectionPointContainer));
        }
        
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
