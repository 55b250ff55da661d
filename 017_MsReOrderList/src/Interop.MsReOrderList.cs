/*
 * Attaches to a COM object's events: the constructor keeps the object as a connection point
 * container, Init looks up the connection point for one fixed sink interface and starts an empty
 * helper list, and Dispose runs the finalizer and then suppresses it.
 */
namespace MsReOrderList
{
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;

    internal sealed partial class __MsReOrderListControl_EventProvider : __MsReOrderListControl_Event, IDisposable
    {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Starts as null and is created only by Init.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            Guid sinkid = new Guid(new byte[] { 
          0x0f, 0xb5, 0xf6, 0x11, 0xb2, 0xda, 0xda, 0x4f, 130, 0xaf, 0x87, 0x9b, 0xcf, 0x7f, 0x15, 0x71
      });
            // FindConnectionPoint fills pCP with the connection point for the sink GUID above.
            m_ConnectionPointContainer.FindConnectionPoint(ref sinkid, out pCP);
            m_ConnectionPoint = pCP;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Stores the container without calling Init, so Init must run before either connection
        /// field is used.
        /// </summary>
        public __MsReOrderListControl_EventProvider(object container)
        {
            // The cast throws InvalidCastException if container does not implement
            // IConnectionPointContainer.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        public void Dispose()
        {
            MethodInfo finalize = GetType().GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic);
            // Runs the finalizer's cleanup immediately; SuppressFinalize then stops the garbage
            // collector from running it again.
            finalize.Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
}
