/*
 * Implements the control's COM event interface and keeps the wrapper control passed to its
 * constructor.
 */
using System.Runtime.InteropServices;
using AxMsBuildReorderList;

namespace AxMsBuildReorderList {
    /// <summary>
    /// No class interface is generated, so COM clients see this type only through the event
    /// interface it implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxMsBuildReorderListCtEventMulticaster : MsBuildReorderList.__MsBuildReorderListCt {
        private AxMsBuildReorderListCt parent;

        public AxMsBuildReorderListCtEventMulticaster(AxMsBuildReorderListCt parent) {
            this.parent = parent;
        }
    }
}
