namespace DC_dataLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// The event source interface of dataClass; it declares no events.
    /// </summary>
    [ComImport, Guid("C62D0083-4888-4387-B6AA-9AC6C7100131"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _IdataEvents
    {
    }
}
