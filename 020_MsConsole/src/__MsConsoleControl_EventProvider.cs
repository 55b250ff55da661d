/*
 * Wraps a COM connection point container, cast from the object passed to the constructor, so that
 * Init can look up one connection point by a fixed interface GUID and start an empty list of sink
 * helpers.
 */
namespace MsConsole {

using System;
using System.Collections;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;


[ClassInterface(ClassInterfaceType.None)]
internal sealed class __MsConsoleControl_EventProvider : __MsConsoleControl_Event, System.IDisposable {
  IConnectionPointContainer m_ConnectionPointContainer;
  ArrayList m_aEventSinkHelpers;
  IConnectionPoint m_ConnectionPoint;

  private void Init() {
    IConnectionPoint connectionPoint = null;
	Guid _guid;
	_guid = new Guid(new byte[] { 198, 219, 97, 37, 22, 79, 31, 79, 143, 88, 153, 244, 32, 51, 41, 111 });
    m_ConnectionPointContainer.FindConnectionPoint(ref _guid, out connectionPoint);
    m_ConnectionPoint = connectionPoint;
    m_aEventSinkHelpers = new ArrayList();
  }
  
  public __MsConsoleControl_EventProvider(object ConnectionPointContainer) {
    // The cast throws InvalidCastException when the object does not implement
    // IConnectionPointContainer.
    m_ConnectionPointContainer = (IConnectionPointContainer) ConnectionPointContainer;
  }

  public void Dispose() {
    System.GC.SuppressFinalize(this);
  }
}
}
