namespace DC_commLib
{
	using System.Runtime.InteropServices;
	using System.Collections;
	
	
    /// <summary>
    /// Class used by clients to sink events
    /// </summary>
    internal sealed partial class _IDeviceEvents_EventProvider : _IDeviceEvents_Event, System.IDisposable {
        System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Event sink helpers for the connection point, created by Init together with the
        /// connection point.
        /// </summary>
        System.Collections.ArrayList m_aEventSinkHelpers;
        System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pconnpt = null;
            
            // Interface ID of the event source; FindConnectionPoint takes it by ref, so it must be
            // a local variable.
            System.Guid g_IID__IDeviceEvents = new System.Guid(new byte[] {
                                                                              (byte)0xe8,
                                                                              (byte)0x11,
                                                                              (byte)0xa8,
                                                                              (byte)0x5f,
                                                                              (byte)0xf1,
                                                                              (byte)0xf2,
                                                                              (byte)0x76,
                                                                              (byte)0x46,
                                                                              (byte)0xa3,
                                                                              (byte)0xd9,
                                                                              (byte)0x3e,
                                                                              (byte)0x32,
                                                                              (byte)0x79,
                                                                              (byte)0xae,
                                                                              (byte)0x61,
                                                                              (byte)0x90});
            
            // A failure HRESULT surfaces as an exception, so the sink list below is only created
            // once a connection point was found.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g_IID__IDeviceEvents, out pconnpt);
            this.m_ConnectionPoint = pconnpt;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// The cast throws if the object lacks IConnectionPointContainer; only the container is
        /// stored here, and Init does the lookup.
        /// </summary>
        public _IDeviceEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Runs Finalize through reflection, then suppresses finalization so the collector does not
        /// run it again.
        /// </summary>
        public void Dispose() {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            System.GC.SuppressFinalize(this);
        }
    }
}
