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
}
