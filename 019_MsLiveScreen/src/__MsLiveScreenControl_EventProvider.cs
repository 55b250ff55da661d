/*
 * Connects a COM object's event source to managed sinks: the constructor keeps the object as a
 * connection point container, Init finds the connection point for one fixed interface ID and
 * starts an empty sink list, and Dispose unadvises each listed sink by its cookie.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;
namespace MsLiveScreen
{
    internal sealed partial class __MsLiveScreenControl_EventProvider : __MsLiveScreenControl_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;
        private void Init()
        {
            IConnectionPoint connectionPoint = null;
            // FindConnectionPoint throws a COMException if the container offers no connection
            // point for this ID.
            Guid g = new Guid(new byte[] {
			225,
			170,
			144,
			213,
			172,
			196,
			7,
			67,
			146,
			208,
			60,
			88,
			117,
			15,
			133,
			128
			});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g, out connectionPoint);
            this.m_ConnectionPoint = connectionPoint;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        public __MsLiveScreenControl_EventProvider(object RCWObj)
        {
            // The cast throws InvalidCastException when the object is not an
            // IConnectionPointContainer.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWObj;
        }
        public void Dispose()
        {
            this.Finalize();
            GC.SuppressFinalize(this);
        } /* Dispose */
        /// <summary>
        /// Unadvises every sink still connected; Dispose calls it.
        /// </summary>
        public void Finalize()
        {
            // Until Init runs, both the connection point and the sink list are null, so this check
            // also keeps the loop off a null list.
            if (this.m_ConnectionPoint == null)
                return;
            foreach (__MsLiveScreenControl_SinkHelper sink in this.m_aEventSinkHelpers)
                this.m_ConnectionPoint.Unadvise(sink.m_dwCookie);
        }
    } /* class __MsLiveScreenControl_EventProvider */
} /* MsLiveScreen */
