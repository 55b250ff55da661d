/*
 * Implements the control's COM event interface as an event sink that keeps a reference to the
 * wrapper control it serves.
 */
namespace AxMsDropConnect {
    
    
    /// <summary>
    /// ClassInterfaceType.None stops COM from generating a class interface, so COM clients reach
    /// this object only through the event interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsDropConnectCtrlEventMulticaster : MsDropConnect.__MsDropConnectCtrl {
        
        private AxMsDropConnectCtrl parent;
        
        public AxMsDropConnectCtrlEventMulticaster(AxMsDropConnectCtrl parent) {
            this.parent = parent;
        }
    }
}
