/*
 * Wraps a COM event source: the constructor stores it as a connection point container, and Init
 * then finds one connection point by interface id and starts an empty sink helper list.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices.ComTypes;

namespace MsCreateATree
{
	internal sealed partial class __MsCreateATreeControl_EventProvider : __MsCreateATreeControl_Event, IDisposable
	{
		private IConnectionPointContainer m_ConnectionPointContainer;

		private ArrayList m_aEventSinkHelpers;

		private IConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			IConnectionPoint ppCP = null;
			Guid riid = new Guid(new byte[]
			{
				111,
				24,
				207,
				19,
				166,
				190,
				26,
				65,
				178,
				11,
				134,
				184,
				82,
				17,
				130,
				57
			});
			// The id passed here is the one built from the byte array above.
			this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
			this.m_ConnectionPoint = (IConnectionPoint)ppCP;
			this.m_aEventSinkHelpers = new ArrayList();
		}

		public __MsCreateATreeControl_EventProvider(object RCWofEventSource)
		{
			this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWofEventSource;
		}

		public void Dispose()
		{
			// Runs finalizer cleanup directly, then stops the collector from running it again.
			this.Finalize();
			GC.SuppressFinalize(this);
		}
	}
}
