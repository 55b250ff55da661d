/*
 * Wraps a COM object's connection point container to reach one event connection point and hold a
 * list of event sink helpers. The constructor only stores the container, so the connection point
 * and the list stay null until Init runs.
 */
namespace MsDropConnect
{
    using System.Collections;
    using System.Runtime.InteropServices.ComTypes;
    
    
    /// <summary>
    /// Connection point container helper 
    /// </summary>
    internal sealed partial class __MsDropConnectCtrl_EventProvider : __MsDropConnectCtrl_Event, System.IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        private ArrayList m_aEventSinkHelpers;
        
        private IConnectionPoint m_ConnectionPoint;
        
        private void Init()
        {
            IConnectionPoint tempConnectionPoint = null;
            
            // The interface ID comes from a fixed 16-byte array in Guid byte order, and
            // FindConnectionPoint looks up the connection point registered for that ID.
            System.Guid tempGuid = new System.Guid(new byte[] {
                        82,
                        61,
                        245,
                        193,
                        158,
                        81,
                        150,
                        70,
                        172,
                        43,
                        91,
                        76,
                        27,
                        1,
                        219,
                        159});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
            this.m_ConnectionPoint = ((IConnectionPoint)(tempConnectionPoint));
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        public __MsDropConnectCtrl_EventProvider(object container)
        {
            // The cast throws InvalidCastException when the object does not implement
            // IConnectionPointContainer.
            m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }
        
        public void Dispose()
        {
            Dispose(true);
            // Cleanup has already run through Dispose(true), so suppressing finalization keeps any
            // finalizer from repeating it.
            System.GC.SuppressFinalize(this);
        }
    }
}
