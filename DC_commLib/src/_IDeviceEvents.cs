namespace DC_commLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The event source interface of DeviceClass; it declares no events.
    /// </summary>
    [ComImport, Guid("5FA811E8-F2F1-4676-A3D9-3E3279AE6190"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IDeviceEvents
    {
    }
}
