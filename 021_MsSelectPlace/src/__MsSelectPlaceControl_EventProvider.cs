/*
 * Finds, on a COM object, the connection point for one event interface named by a fixed GUID, and
 * keeps a list for event sink helpers. The constructor only stores the container, so Init must run
 * before either field is used.
 */
namespace MsSelectPlace
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed partial class __MsSelectPlaceControl_EventProvider
     : __MsSelectPlaceControl_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            IConnectionPoint connectionPoint = null;
            Guid g__MsSelectPlaceControl_EventGuid = new Guid(0x66A94390, 0x8920, 0x4784, 0xB1, 0xF7, 0x1B, 0xF5, 0x9B, 0x7A, 0x75, 0x67);
            // A failing HRESULT from this call surfaces as an exception.
            m_ConnectionPointContainer.FindConnectionPoint(ref g__MsSelectPlaceControl_EventGuid, out connectionPoint);
            m_ConnectionPoint = (IConnectionPoint)connectionPoint;
            m_aEventSinkHelpers = new ArrayList();
        }

        public __MsSelectPlaceControl_EventProvider(object pIUnknown)
        {
            // The cast throws if the object is not a connection point container.
            m_ConnectionPointContainer = (IConnectionPointContainer)pIUnknown;
        }

        public void Dispose()
        {
            // Runs the finalizer's cleanup now, then stops the garbage collector from running it
            // again.
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
