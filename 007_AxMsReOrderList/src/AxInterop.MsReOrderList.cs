/*
 * Implements the MsReOrderList event interface in a class that holds its owning
 * AxMsReOrderListControl, with missing-XML-doc warnings suppressed.
 */
#pragma warning disable 1591

namespace AxMsReOrderList {
    
    
    /// <summary>
    /// COM sees only the implemented interface, because no class interface is generated.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxMsReOrderListControlEventMulticaster : MsReOrderList.__MsReOrderListControl {
        
        private AxMsReOrderListControl parent;
        
        public AxMsReOrderListControlEventMulticaster(AxMsReOrderListControl parent) {
            this.parent = parent;
        }
    }
}
#pragma warning restore 1591
