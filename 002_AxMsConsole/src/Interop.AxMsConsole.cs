using System.Runtime.InteropServices;
using System.Windows.Forms;


namespace AxMsConsole {
    /// These classes are used by the ActiveX wrapper to route events between the hosted control
    /// and the host. By handling the event multicaster we can dissociate the visibility of the
    /// source interface with the rest of the implementations. Thus, we can have private interfaces
    /// and separate private event signatures which the ActiveX control still sends to the browser,
    /// but keep the internals of the actual .NET Control completely clean.

    [ClassInterface(ClassInterfaceType.None)]
    public class AxMsConsoleControlEventMulticaster : MsConsole.__MsConsoleControl {

        /// <summary>
        /// The hosting wrapper; holding this reference keeps the wrapper reachable for as long as
        /// the sink itself is referenced.
        /// </summary>
        private AxMsConsoleControl parent;

        /// <summary>
        /// The parent is stored as given, without a null check.
        /// </summary>
        public AxMsConsoleControlEventMulticaster(AxMsConsoleControl parent) : base() {
            this.parent = parent;
        }
    }
}
