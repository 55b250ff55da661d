/*
 * Declares a class that implements MsLiveScreen.__MsLiveScreenControl and keeps the
 * AxMsLiveScreenControl passed to its constructor.
 */
namespace AxMsLiveScreen
{
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using Microsoft.Win32;

    /// <summary>
    /// ClassInterfaceType.None stops COM from generating a class interface, so COM clients reach
    /// this class only through the interfaces it implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxMsLiveScreenControlEventMulticaster : MsLiveScreen.__MsLiveScreenControl {

        private AxMsLiveScreenControl parent;

        public AxMsLiveScreenControlEventMulticaster(AxMsLiveScreenControl parent) {
            this.parent = parent;
        }
    }

}
