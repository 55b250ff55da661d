/*
 * Wraps a COM connection point container so sinks for one fixed event interface can be
 * disconnected together. Init looks up that connection point and creates an empty sink list, and
 * the constructor does not call it. Dispose runs Finalize, which unadvises every sink in the list
 * by its cookie.
 */
namespace GarteZa
{
    /// <summary>
    /// __GarteZaControl_EventProvider – connection point provider for the
    /// GarteZaControl events.
    /// </summary>
    internal sealed partial class __GarteZaControl_EventProvider :
        __GarteZaControl_Event, global::System.IDisposable
    {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Sink helpers whose cookies Finalize passes to Unadvise.
        /// </summary>
        private global::System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;

            System.Guid iidREF =
                new System.Guid("15E6A62A-BDE2-4C54-96A0-114B12A45C5D");
            // The connection point found for that interface id is kept for later Unadvise calls.
            m_ConnectionPointContainer.FindConnectionPoint(
                ref iidREF,
                out connectionPoint);

            m_ConnectionPoint = connectionPoint;
            m_aEventSinkHelpers = new global::System.Collections.ArrayList();
        }

        public __GarteZaControl_EventProvider(object connectionPointContainer)
        {
            // A container object that does not implement IConnectionPointContainer throws
            // InvalidCastException here.
            m_ConnectionPointContainer =
                (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)
                connectionPointContainer;
        }

        public void Dispose()
        {
            this.Finalize();
            // After the sinks are unadvised, the runtime is told not to finalize this object.
            global::System.GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Unadvises every sink still connected; Dispose calls it.
        /// </summary>
        public void Finalize()
        {
            // Still null when Init has not run, so there is nothing to unadvise.
            if (m_ConnectionPoint == null)
                return;
            foreach (__GarteZaControl_SinkHelper sink in m_aEventSinkHelpers)
                m_ConnectionPoint.Unadvise(sink.m_dwCookie);
        }
    }
}
