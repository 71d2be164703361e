namespace DC_commLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interface: it shares the GUID of IDevice, and CoClass names the class that `new` on
    /// the interface creates.
    /// </summary>
    [ComImport, Guid("A1BF4224-1232-4015-AC39-21F0ABBC64CF"), CoClass(typeof(DeviceClass))]
    public interface Device : IDevice
    {
    }

    /// <summary>
    /// The event source interface of DeviceClass; it declares no events.
    /// </summary>
    [ComImport, Guid("5FA811E8-F2F1-4676-A3D9-3E3279AE6190"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IDeviceEvents
    {
    }
}
