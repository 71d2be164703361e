/*
 * Wraps a COM connection point container to find the connection point for _IDeviceEvents by its
 * GUID. The constructor only stores the container; Init must run before the connection point or
 * the sink helper list exists.
 */
namespace DC_commLib
{
	using System.Runtime.InteropServices;
	using System.Collections;
	
	
    /// <summary>
    /// Class used by clients to sink events
    /// </summary>
    internal sealed partial class _IDeviceEvents_EventProvider : _IDeviceEvents_Event, System.IDisposable {
        System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        System.Collections.ArrayList m_aEventSinkHelpers;
        System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pconnpt = null;
            
            System.Guid g_IID__IDeviceEvents = typeof(_IDeviceEvents).GUID;
            
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g_IID__IDeviceEvents, out pconnpt);
            this.m_ConnectionPoint = pconnpt;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// The cast runs at once, so a container that is not an IConnectionPointContainer throws
        /// InvalidCastException here.
        /// </summary>
        public _IDeviceEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        public void Dispose() {
            // Finalize is invoked through reflection with virtual dispatch, so any finalizer on
            // this class runs now; SuppressFinalize then keeps the collector from running it
            // again.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
