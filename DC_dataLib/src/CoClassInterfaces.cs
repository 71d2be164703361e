namespace DC_dataLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    /// Coclass interfaces: each shares the GUID of its default interface, and CoClass names the
    /// class that `new` on the interface creates.
    /// </summary>
    [ComImport, Guid("F278E578-ABBA-4390-8A15-A35A978AE846"), CoClass(typeof(dataClass))]
    public interface data : Idata
    {
    }

    [ComImport, Guid("A5651EB6-7DF4-45A8-8899-D08AE1F0B83F"), CoClass(typeof(GarbageClass))]
    public interface Garbage : IGarbage
    {
    }

    [ComImport, Guid("A0887075-FB94-481B-B3D0-0A32BE7B2274"), CoClass(typeof(SimulateClass))]
    public interface Simulate : ISimulate
    {
    }

    public interface GarbageItem : IGarbageItem
    {
    }
}
