/*
 * Wraps a COM object as an event source: the constructor keeps it as a connection point container,
 * and Init later asks it for the connection point matching a fixed interface GUID and starts an
 * empty sink helper list. Dispose runs the finalizer's cleanup at once.
 */
namespace LormeBex
{
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Security.Permissions;
    using System;
    using System.Runtime.InteropServices.ComTypes;

    using ComTypes = System.Runtime.InteropServices.ComTypes;
    internal sealed partial class __LormeBexControl_EventProvider : __LormeBexControl_Event, IDisposable
    {
        private ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Needs the container set by the constructor, so it must run after construction and before
        /// the connection point or sink list is used.
        /// </summary>
        private void Init()
        {
            ComTypes.IConnectionPoint point;
            Guid gUID = new Guid(new byte[] { 0x11, 0x6a, 0xd9, 0x4c, 0x6d, 0x72, 0xea, 0x42, 0x85, 0xd1, 0xec, 0x39, 0xf1, 0x58, 0x13, 0x8f });
            this.m_ConnectionPointContainer.FindConnectionPoint(ref gUID, out point);
            this.m_ConnectionPoint = point;
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public __LormeBexControl_EventProvider(object container)
        {
            // The cast throws InvalidCastException when the object is not a connection point
            // container; the connection point stays null until Init runs.
            this.m_ConnectionPointContainer = (ComTypes.IConnectionPointContainer) container;
        }

        public void Dispose()
        {
            this.Finalize();
            // The cleanup has already run, so this stops the garbage collector from running the
            // finalizer a second time.
            GC.SuppressFinalize(this);
        }
    }
}
