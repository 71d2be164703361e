/*
 * Tracks event sinks on a COM object's connection point for the _IdataEvents interface. The
 * constructor only stores the object as a connection point container. Init looks up the matching
 * connection point and starts an empty sink list. Dispose unadvises each listed sink by cookie,
 * then nulls the connection point, so a second call skips the loop.
 */
using System;
using System.Runtime.InteropServices;
using System.Security;
using System.Security.Permissions;
using System.Runtime.InteropServices.ComTypes;
using IComConnectionPoint = System.Runtime.InteropServices.ComTypes.IConnectionPoint;
using System.Collections;

namespace DC_dataLib
{
    internal sealed class _IdataEvents_EventProvider : _IdataEvents_Event, IDisposable
    {
        
        // Private members
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Dispose casts every entry to _IdataEvents_SinkHelper and reads its m_dwCookie.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init()
        {
    System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // Interface ID of _IdataEvents; FindConnectionPoint takes it by ref, so it must be a
            // local variable.
            System.Guid iidSinkInterface = typeof(_IdataEvents).GUID;
			// pCP receives the connection point registered for that interface ID.
			this.m_ConnectionPointContainer.FindConnectionPoint(ref iidSinkInterface, out pCP);
			this.m_ConnectionPoint = pCP;
			this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        public _IdataEvents_EventProvider(object pContainer)
        {
            // The cast throws InvalidCastException if pContainer does not implement
            // IConnectionPointContainer.
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(pContainer));
        }
        
        public void Dispose()
        {
            // Unadvises every sink and lets go of the connection point that Init found.
            if (this.m_ConnectionPoint != null)
            {
                foreach (_IdataEvents_SinkHelper sink in this.m_aEventSinkHelpers)
                {
                    // Each sink is detached by the cookie it was advised with.
                    this.m_ConnectionPoint.Unadvise(sink.m_dwCookie);
                }
                this.m_aEventSinkHelpers.Clear();
                this.m_ConnectionPoint = null;
            }
            System.GC.SuppressFinalize(this);
        }
    }
}
