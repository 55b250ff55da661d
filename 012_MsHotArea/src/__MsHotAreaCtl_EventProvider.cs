namespace MsHotArea
{
 /// <summary>  
 /// EventProvider implementation for __MsHotAreaCtl_Event
 /// </summary>
 sealed internal partial class __MsHotAreaCtl_EventProvider : __MsHotAreaCtl_Event, System.IDisposable
 {
  /// <summary>  
  ///  Remembers the parent container
  /// </summary>
  private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

  /// <summary>  
  /// remembers the array of event sink helpers
  /// </summary>
  private System.Collections.ArrayList m_aEventSinkHelpers;

  /// <summary>  
  /// remembers the connection point
  /// </summary>
  private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

  /// <summary>  
  /// Initializes EventProvider.
  /// </summary>
  private void Init()
  {
    //get the connection point for outgoing interface __MsHotAreaCtl_Event
    System.Runtime.InteropServices.ComTypes.IConnectionPoint TempConnectionPoint = null;
    System.Guid TempGUID = new System.Guid("{C49DFEA2-07EE-42C9-9580-E4F0304B1C2E}");
    // The container must expose this outgoing interface; a failing HRESULT surfaces as a
    // COMException.
    m_ConnectionPointContainer.FindConnectionPoint(ref TempGUID, out TempConnectionPoint);
    m_ConnectionPoint = (System.Runtime.InteropServices.ComTypes.IConnectionPoint) TempConnectionPoint;
    // Starts empty; holds one helper per attached listener.
    m_aEventSinkHelpers = new System.Collections.ArrayList();
  }


  /// <summary>  
  /// Constructor
  /// </summary>
  public __MsHotAreaCtl_EventProvider(object ContainerObject)
  {
   // Throws InvalidCastException if the object is not a connection point container; the connection
   // point is not looked up here.
   m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) ContainerObject;
  }

  /// <summary>  
  /// Disposes EventProvider
  /// </summary>
  public void Dispose()
  {
    // Cleanup runs here first so the finalizer suppression below only happens after resources are
    // released.
    Finalize();
    System.GC.SuppressFinalize(this);
  }
 }
}
