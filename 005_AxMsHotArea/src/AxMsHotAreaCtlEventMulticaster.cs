using System.Runtime.InteropServices;
using System.Windows.Forms;
using MsHotArea;

namespace AxMsHotArea
{
    /// <summary>
    /// This class implements the MsHotArea event interface on behalf of
    /// its parent AxMsHotAreaCtl.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxMsHotAreaCtlEventMulticaster : __MsHotAreaCtl 
    {
        // the parent AxMsHotAreaCtl that owns this event multicaster
        private AxMsHotAreaCtl parent;
    
        /// <summary>
        /// Binds this sink to one host control; the parent field is assigned nowhere else in this
        /// class.
        /// </summary>
        public AxMsHotAreaCtlEventMulticaster(AxMsHotAreaCtl parent)
        {
            // Kept so the control's COM events can be passed on to this host.
            this.parent = parent;
        }    }
}
